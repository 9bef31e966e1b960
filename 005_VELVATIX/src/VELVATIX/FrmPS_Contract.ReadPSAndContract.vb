' Two loaders fill this form's controls from stored procedures. Read_PS reads one PS record by
' RESIDENT_ID_Saved and ID_Saved and stores the contract keys in DOG_ID_Saved and DOG_NPP_Saved.
' Read_DOGOVOR then uses those keys, so Read_PS has to run first. Both methods run their query on
' the shared gConString connection and close it in Finally. Bank and partner combos are matched by
' row position in DS_Banks and DS_InPartner, so those datasets must be filled before either loader
' runs.
Namespace VELVATIX
Partial Public Class FrmPS_Contract
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the PS part of the form from the first row of the first result table and decides
    ''' whether the bank can still be changed. Dates are shown as dd.MM.yyyy, and NULL columns
    ''' become empty text, an unchecked box or a zero ID. Any exception shows the error text and
    ''' leaves the form open, with the controls set before the failure kept as they are.
    ''' </summary>
    Private Sub Read_PS()
        Dim da As SqlClient.SqlDataAdapter
        Dim myDataSet As New DataSet

        Try
            ' The procedure call is built as one EXECUTE string with the two saved IDs, and Fill
            ' opens the connection for the query if it is not already open.
            da = New SqlClient.SqlDataAdapter("EXECUTE U_PS_SELECT_BY_ID " & _
                                                   " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                   ", @PS_ID       = " & ID_Saved.ToString, _
                                                    gConString)
            da.Fill(myDataSet)

            ' With no row the form is closed. Exit Sub stops any later line from
            ' touching the closed form's controls, and the Finally block still closes the connection.
            If myDataSet.Tables(0).Rows.Count <= 0 Then
                MsgError("Паспорт Сделки не найден. Обновите список Паспортов сделок.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            ' Both controls are re-enabled first so that a reload where every counter is zero
            ' unlocks the bank choice again; the four checks below can only turn them off.
            cmbBanks.Enabled = True
            btnAddBank.Enabled = True

            ' A NULL counter counts the same as 0. If any one of the four counters is non-zero,
            ' the bank is locked. For example, KOL_OPLATA = 3 with the other three at 0 disables
            ' both controls.
            If Not IsDBNull(myDataSet.Tables(0).Rows(0).Item("KOL_OPLATA")) AndAlso _
                CInt(myDataSet.Tables(0).Rows(0).Item("KOL_OPLATA")) <> 0 Then
                cmbBanks.Enabled() = False
                btnAddBank.Enabled = False
            End If
            If Not IsDBNull(myDataSet.Tables(0).Rows(0).Item("KOL_SPR_VAL_OPR")) AndAlso _
              CInt(myDataSet.Tables(0).Rows(0).Item("KOL_SPR_VAL_OPR")) <> 0 Then
                cmbBanks.Enabled() = False
                btnAddBank.Enabled = False
            End If
            If Not IsDBNull(myDataSet.Tables(0).Rows(0).Item("KOL_SPR_CONFIRM")) AndAlso _
              CInt(myDataSet.Tables(0).Rows(0).Item("KOL_SPR_CONFIRM")) <> 0 Then
                cmbBanks.Enabled() = False
                btnAddBank.Enabled = False
            End If
            If Not IsDBNull(myDataSet.Tables(0).Rows(0).Item("KOL_SPR_RUB")) AndAlso _
                CInt(myDataSet.Tables(0).Rows(0).Item("KOL_SPR_RUB")) <> 0 Then
                cmbBanks.Enabled() = False
                btnAddBank.Enabled = False
            End If


            ' Substring is zero-based, so index 19 is the 20th character, the same one that
            ' Mid(..., 20, 1) puts in tbKodContract below. An N_PS shorter than 20 characters
            ' throws here and goes to Catch.
            strTypePS_BeforEdit = myDataSet.Tables(0).Rows(0).Item("N_PS").ToString.Substring(19, 1)
            cmbKodContract.SelectedIndex = cmbKodContract.FindString(strTypePS_BeforEdit)

            ' Mid is one-based and fills the boxes with characters 1–8, 10–13, 15–18 and 22.
            ' Characters 9, 14, 19 and 21 go to no box. On a short value Mid returns what is
            ' there, or an empty string, instead of throwing.
            tbN_PS.Text = Mid(myDataSet.Tables(0).Rows(0).Item("N_PS"), 1, 8)
            tbRegN1.Text = Mid(myDataSet.Tables(0).Rows(0).Item("N_PS"), 10, 4)
            tbRegN2.Text = Mid(myDataSet.Tables(0).Rows(0).Item("N_PS"), 15, 4)
            tbRezerv.Text = Mid(myDataSet.Tables(0).Rows(0).Item("N_PS"), 22, 1)
            tbKodContract.Text = Mid(myDataSet.Tables(0).Rows(0).Item("N_PS"), 20, 1)

            ' The row index is used directly as the combo index, so cmbBanks must list its items
            ' in DS_Banks row order. With no Exit For the last matching row wins, and with no
            ' match the selection is left unchanged.
            For I As Integer = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CInt(DS_Banks.Tables(0).Rows(I).Item("BANK_ID")) = _
                   CInt(myDataSet.Tables(0).Rows(0).Item("BANK_ID")) Then
                    cmbBanks.SelectedIndex = I
                End If
            Next

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("D_PS")) Then
                tbD_PS.Text = ""
            Else
                tbD_PS.Text = Format(Convert.ToDateTime(myDataSet.Tables(0).Rows(0).Item("D_PS")), "dd.MM.yyyy")
            End If

            ' Unlike the other dates, the unload time includes hours and minutes. The clear button
            ' is enabled only when there is a value to clear.
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("D_UNLOAD")) Then
                tbD_UnLoad.Text = ""
                BtnClrD_UnLoad.Enabled = False
            Else
                tbD_UnLoad.Text = Format(myDataSet.Tables(0).Rows(0).Item("D_UNLOAD"), "dd.MM.yyyy HH:mm")
                BtnClrD_UnLoad.Enabled = True
            End If

            ' Only whether the column is NULL matters: any stored value, even 0, checks the box
            ' and turns the label blue.
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("PRIZ_PROJECT")) Then
                ChbPriz_Project.Checked = False
                LblProjectPS.ForeColor = Color.Black
            Else
                ChbPriz_Project.Checked = True
                LblProjectPS.ForeColor = Color.Blue
            End If

            ' Trim converts the column value to a string and drops leading and trailing spaces.
            ' The same NULL-to-empty pattern is repeated for each address and registration field
            ' below.
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("NAMER")) Then
                tbNameR.Text = ""
            Else
                tbNameR.Text = Trim(myDataSet.Tables(0).Rows(0).Item("NAMER"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("SUB")) Then
                tbSub.Text = ""
            Else
                tbSub.Text = Trim(myDataSet.Tables(0).Rows(0).Item("SUB"))
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("REGION")) Then
                tbRegion.Text = ""
            Else
                tbRegion.Text = Trim(myDataSet.Tables(0).Rows(0).Item("REGION"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("CITY")) Then
                tbCity.Text = ""
            Else
                tbCity.Text = Trim(myDataSet.Tables(0).Rows(0).Item("CITY"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("PUNKT")) Then
                tbPunkt.Text = ""
            Else
                tbPunkt.Text = Trim(myDataSet.Tables(0).Rows(0).Item("PUNKT"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("STREET")) Then
                tbStreet.Text = ""
            Else
                tbStreet.Text = Trim(myDataSet.Tables(0).Rows(0).Item("STREET"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("HOUSE")) Then
                tbHouse.Text = ""
            Else
                tbHouse.Text = Trim(myDataSet.Tables(0).Rows(0).Item("HOUSE"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("KORPUS")) Then
                tbKorpus.Text = ""
            Else
                tbKorpus.Text = Trim(myDataSet.Tables(0).Rows(0).Item("KORPUS"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("OFFICE")) Then
                tbOffice.Text = ""
            Else
                tbOffice.Text = Trim(myDataSet.Tables(0).Rows(0).Item("OFFICE"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("OGRN")) Then
                tbOGRN.Text = ""
            Else
                tbOGRN.Text = Trim(myDataSet.Tables(0).Rows(0).Item("OGRN"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("DGR")) Then
                tbDGR.Text = ""
            Else
                tbDGR.Text = Format(CDate(myDataSet.Tables(0).Rows(0).Item("DGR")), "dd.MM.yyyy")
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("INN")) Then
                tbINN.Text = ""
            Else
                tbINN.Text = Trim(myDataSet.Tables(0).Rows(0).Item("INN"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("KPP")) Then
                tbKPP.Text = ""
            Else
                tbKPP.Text = Trim(myDataSet.Tables(0).Rows(0).Item("KPP"))
            End If

            ' These are the keys Read_DOGOVOR uses in its procedure call. They are copied without
            ' a NULL check, unlike the fields around them.
            DOG_ID_Saved = myDataSet.Tables(0).Rows(0).Item("DOG_ID")
            DOG_NPP_Saved = myDataSet.Tables(0).Rows(0).Item("DOG_NPP")

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("N_PS_OLD")) Then
                tbN_PS_OLD.Text = ""
            Else
                tbN_PS_OLD.Text = Trim(myDataSet.Tables(0).Rows(0).Item("N_PS_OLD"))
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("N_PS_DR")) Then
                tbN_PS_DR.Text = ""
            Else
                tbN_PS_DR.Text = Trim(myDataSet.Tables(0).Rows(0).Item("N_PS_DR"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("D_PRED")) Then
                tbD_PRED.Text = ""
            Else
                tbD_PRED.Text = Format(CDate(myDataSet.Tables(0).Rows(0).Item("D_PRED")), "dd.MM.yyyy")
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("N_PS_MOD")) Then
                tbN_PS_MOD.Text = ""
            Else
                tbN_PS_MOD.Text = Trim(myDataSet.Tables(0).Rows(0).Item("N_PS_MOD"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("D_PS_MOD")) Then
                tbD_PS_MOD.Text = ""
            Else
                tbD_PS_MOD.Text = Format(CDate(myDataSet.Tables(0).Rows(0).Item("D_PS_MOD")), "dd.MM.yyyy")
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("D_PRED_PEREOF")) Then
                tbD_PRED_PEREOF.Text = ""
            Else
                tbD_PRED_PEREOF.Text = Format(CDate(myDataSet.Tables(0).Rows(0).Item("D_PRED_PEREOF")), "dd.MM.yyyy")
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("PRIM")) Then
                tbPRIM.Text = ""
            Else
                tbPRIM.Text = Trim(myDataSet.Tables(0).Rows(0).Item("PRIM"))
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("D_CLOSE")) Then
                tbD_CLOSE.Text = ""
            Else
                tbD_CLOSE.Text = Format(CDate(myDataSet.Tables(0).Rows(0).Item("D_CLOSE")), "dd.MM.yyyy")
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("O_CLOSE")) Then
                cmbO_CLOSE.Text = ""
            Else
                cmbO_CLOSE.Text = Trim(myDataSet.Tables(0).Rows(0).Item("O_CLOSE"))
            End If

            ' A NULL signer ID is stored as 0. Otherwise the value is trimmed and converted with
            ' CInt, so a non-numeric value throws and ends the load in Catch.
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("UPOLNOMB_ID")) Then
                CurUpolnomBID = 0
            Else
                CurUpolnomBID = CInt(Trim(myDataSet.Tables(0).Rows(0).Item("UPOLNOMB_ID")))
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("UPOLNOMR_ID1")) Then
                CurUpolnomR1ID = 0
            Else
                CurUpolnomR1ID = CInt(Trim(myDataSet.Tables(0).Rows(0).Item("UPOLNOMR_ID1")))
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("UPOLNOMR_ID2")) Then
                CurUpolnomR2ID = 0
            Else
                CurUpolnomR2ID = CInt(Trim(myDataSet.Tables(0).Rows(0).Item("UPOLNOMR_ID2")))
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("D_UPOLNOMB")) Then
                tbDatePodpisiB.Text = ""
            Else
                tbDatePodpisiB.Text = Format(CDate(myDataSet.Tables(0).Rows(0).Item("D_UPOLNOMB")), "dd.MM.yyyy")
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("D_UPOLNOMR1")) Then
                tbDatePodpisiR1.Text = ""
            Else
                tbDatePodpisiR1.Text = Format(CDate(myDataSet.Tables(0).Rows(0).Item("D_UPOLNOMR1")), "dd.MM.yyyy")
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("D_UPOLNOMR2")) Then
                tbDatePodpisiR2.Text = ""
            Else
                tbDatePodpisiR2.Text = Format(CDate(myDataSet.Tables(0).Rows(0).Item("D_UPOLNOMR2")), "dd.MM.yyyy")
            End If
            ' ToString keeps the value as it is, without the Trim used on the text fields above.
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("F1_R61_USL")) Then
                tbF1_R61_USL.Text = ""
            Else
                tbF1_R61_USL.Text = myDataSet.Tables(0).Rows(0).Item("F1_R61_USL").ToString
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("F1_R62_SROK")) Then
                cmbF1_R62_SROK.Text = ""
            Else
                cmbF1_R62_SROK.Text = myDataSet.Tables(0).Rows(0).Item("F1_R62_SROK").ToString
            End If


            ' Convert.ToDateTime is used here as for D_PS. The other date fields use CDate, and
            ' both produce the same dd.MM.yyyy text.
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("F1_R63_D_LIST2")) Then
                tbF1_R63_D_LIST2.Text = ""
            Else
                tbF1_R63_D_LIST2.Text = Format(Convert.ToDateTime(myDataSet.Tables(0).Rows(0).Item("F1_R63_D_LIST2")), "dd.MM.yyyy")
            End If

        Catch myException As Exception
            ' The message names the procedure and adds the exception text. The form is not closed
            ' on this path, unlike when no row is found.
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " & vbCrLf & myException.Message.ToString, Me.Text)
        Finally
            ' Runs on every exit path, including the early Exit Sub after the form is closed.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the contract named by DOG_ID_Saved and DOG_NPP_Saved, so Read_PS must have set them.
    ''' An empty result closes the form, as in Read_PS.
    ''' </summary>
    Private Sub Read_DOGOVOR()
        Dim da As SqlClient.SqlDataAdapter
        Dim myDataSet As New DataSet

        Try
            da = New SqlClient.SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_BY_NPP " & _
                                                   " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                   ", @DOG_ID      = " & DOG_ID_Saved.ToString & _
                                                   ", @DOG_NPP     = " & DOG_NPP_Saved.ToString, _
                                                    gConString)
            da.Fill(myDataSet)

            If myDataSet.Tables(0).Rows.Count <= 0 Then
                MsgError("Договор не найден.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            ' Same positional match as for banks: cmbListInPartner must list its items in
            ' DS_InPartner row order, the last match wins, and with no match the current selection
            ' stays.
            For I As Integer = 0 To DS_InPartner.Tables(0).Rows.Count - 1
                If CInt(DS_InPartner.Tables(0).Rows(I).Item("PARTNER_ID")) = _
                   CInt(myDataSet.Tables(0).Rows(0).Item("PARTNER_ID")) Then
                    cmbListInPartner.SelectedIndex = I
                End If
            Next

            ' The contract number and date are read with no IsDBNull check, so they are treated as
            ' always present in the returned row.
            tbN_KONTR.Text = Trim(myDataSet.Tables(0).Rows(0).Item("N_KONTR"))
            tbD_KONTR.Text = Format(Convert.ToDateTime(myDataSet.Tables(0).Rows(0).Item("D_KONTR")), "dd.MM.yyyy")
            tbN_DOPSOGL.Text = ""

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("N_DOPSOGL")) Then
                tbN_DOPSOGL.Text = ""
            Else
                tbN_DOPSOGL.Text = Trim(myDataSet.Tables(0).Rows(0).Item("N_DOPSOGL"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("D_DOPSOGL")) Then
                tbD_DOPSOGL.Text = ""
            Else
                tbD_DOPSOGL.Text = Format(Convert.ToDateTime(myDataSet.Tables(0).Rows(0).Item("D_DOPSOGL")), "dd.MM.yyyy")
            End If


            ' FindStringExact returns -1 when no item matches the trimmed currency code, and
            ' setting SelectedIndex to -1 leaves the combo with no selection.
            cmbKVALK.SelectedIndex = cmbKVALK.FindStringExact(Trim(myDataSet.Tables(0).Rows(0).Item("KVALK")))
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("SUMK")) Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(myDataSet.Tables(0).Rows(0).Item("SUMK"))
            End If
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("D_END")) Then
                tbD_END.Text = ""
            Else
                tbD_END.Text = Format(CDate(myDataSet.Tables(0).Rows(0).Item("D_END")), "dd.MM.yyyy")
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("R3_G7")) Then
                tbR3_G7.Text = ""
            Else
                tbR3_G7.Text = Trim(myDataSet.Tables(0).Rows(0).Item("R3_G7"))
            End If

            ' Each of these three boxes is checked whenever its column holds any value and
            ' unchecked only for NULL; the stored value itself is never looked at.
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("F1_R3_G8")) Then
                tbF1_R3_G8.Checked = False
            Else
                tbF1_R3_G8.Checked = True
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("F1_R3_G9")) Then
                chkF1_R3_G9.Checked = False
            Else
                chkF1_R3_G9.Checked = True
            End If

            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("F1_R3_G10")) Then
                chkF1_R3_G10.Checked = False
            Else
                chkF1_R3_G10.Checked = True
            End If

            ' A NULL sets the combo's Text to empty. A value is looked up by exact trimmed match,
            ' and if nothing matches, the index is -1 and the selection is cleared.
            If IsDBNull(myDataSet.Tables(0).Rows(0).Item("VID_USLUG")) Then
                cmbVID_USLUG.Text = ""
            Else
                cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(myDataSet.Tables(0).Rows(0).Item("VID_USLUG").ToString.Trim)
            End If

            ' Reached only after every field has loaded. An exception or a missing row skips this
            ' step and leaves both buttons in the state they had before.
            btnAddDOG_NPP.Enabled = True
            btnEditDogovor.Enabled = True

        Catch myException As Exception
            ' As in Read_PS, the message carries the procedure name and the exception text, and
            ' the form stays open.
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_BY_NPP: " & vbCrLf & myException.Message.ToString, Me.Text)
        Finally
            ' Closes the shared connection on every path, including after the form has been
            ' closed.
            gConString.Close()
        End Try
    End Sub

End Class
End Namespace
