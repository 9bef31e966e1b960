' Loads one deal passport record through the U_PS_SELECT_BY_ID stored procedure and copies its
' columns into this form's controls and saved fields. Read_PS reads RESIDENT_ID_Saved, ID_Saved
' and the bank list in DS_Banks, so these must be set before it runs. It fills a DataSet over the
' shared connection gConString and reads only the first row. From that row it decides whether the
' bank may still be changed, splits the passport number into its parts, and fills text boxes,
' check boxes and ID fields. A failure on any step shows an error box and leaves the controls
' filled up to that point; the Finally block closes gConString on every exit path.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each nullable column is shown as an empty text, an unchecked box or 0, so a reload also
    ''' clears values left by an earlier record.
    ''' </summary>
    Private Sub Read_PS()
        Dim ds As New DataSet
        Dim sqlCmd As SqlClient.SqlCommand
        Dim dsCmd As SqlClient.SqlDataAdapter

        Try

            ' The command runs on the form-wide connection object, so this method shares its open
            ' and closed state with any other code that uses gConString.
            sqlCmd = New SqlClient.SqlCommand("U_PS_SELECT_BY_ID", gConString)
            sqlCmd.CommandType = CommandType.StoredProcedure
            sqlCmd.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            sqlCmd.Parameters.AddWithValue("@PS_ID", ID_Saved)

            dsCmd = New SqlClient.SqlDataAdapter(sqlCmd)

            ' Fill opens the connection itself if it is closed, and the first result set of the
            ' procedure becomes Tables(0).
            dsCmd.Fill(ds)

            ' Only Rows(0) is read below; any further rows returned by the procedure are ignored.
            With ds.Tables(0)

                ' A missing passport closes the form before anything is filled.
                ' Return inside Try still runs the Finally block, so the connection is closed on
                ' this path too.
                If .Rows.Count <= 0 Then
                    Common.MsgError("Паспорт Сделки не найден. Обновите список Паспортов сделок.", Me.Text)
                    Me.Close()
                    Return
                End If

                'если указан ключ ПС, то делаем активным Банк

                cmbBanks.Enabled = True
                ' The bank controls start enabled and each of the four counters below can only
                ' disable them, never re-enable them, so the result is an OR of all four checks.
                btnAddBank.Enabled = True


                'проверяем сделка не на "сопровождении" в ЦА
                If Not IsDBNull(ds.Tables(0).Rows(0)("KOL_OPLATA")) Then
                    ' NULL and 0 both leave the controls as they are; for example KOL_OPLATA = 3
                    ' disables them even if the other three counters are 0 or NULL.
                    If CInt(ds.Tables(0).Rows(0)("KOL_OPLATA")) <> 0 Then
                        cmbBanks.Enabled = False
                        btnAddBank.Enabled = False
                    End If
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0)("KOL_SPR_VAL_OPR")) Then
                    If CInt(ds.Tables(0).Rows(0)("KOL_SPR_VAL_OPR")) <> 0 Then
                        cmbBanks.Enabled = False
                        btnAddBank.Enabled = False
                    End If
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0)("KOL_SPR_CONFIRM")) Then
                    If CInt(ds.Tables(0).Rows(0)("KOL_SPR_CONFIRM")) <> 0 Then
                        cmbBanks.Enabled = False
                        btnAddBank.Enabled = False
                    End If
                End If

                If Not IsDBNull(ds.Tables(0).Rows(0)("KOL_SPR_RUB")) Then
                    If CInt(ds.Tables(0).Rows(0)("KOL_SPR_RUB")) <> 0 Then
                        cmbBanks.Enabled = False
                        btnAddBank.Enabled = False
                    End If
                End If



                ' Substring is zero-based, so index 19 is the 20th character, the same one that
                ' Mid(..., 20, 1) puts into tbKodContract below. A number shorter than 20
                ' characters throws here, and the Catch block then stops all further filling.
                ' FindString returns -1 when no item starts with this character, which clears the
                ' combo box selection.
                strTypePS_BeforEdit = .Rows(0)("N_PS").ToString().Substring(19, 1)
                cmbKodContract.SelectedIndex = cmbKodContract.FindString(strTypePS_BeforEdit)


                ' Mid is one-based and returns a shorter or empty string instead of throwing when
                ' the text is too short. The number is cut into characters 1–8, 10–13, 15–18, 20
                ' and 22; characters 9, 14, 19 and 21 are not copied to any box.
                tbN_PS.Text = Mid(.Rows(0)("N_PS"), 1, 8)
                tbRegN1.Text = Mid(.Rows(0)("N_PS"), 10, 4)
                tbRegN2.Text = Mid(.Rows(0)("N_PS"), 15, 4)
                tbRezerv.Text = Mid(.Rows(0)("N_PS"), 22, 1)
                tbKodContract.Text = Mid(.Rows(0)("N_PS"), 20, 1)


                ' The position in DS_Banks is used directly as the combo box index, which relies
                ' on cmbBanks listing its items in the same order as the table. The loop does not
                ' stop on a match, so if there are duplicates the last one wins. If no bank
                ' matches, the earlier selection is kept.
                For i As Integer = 0 To (DS_Banks.Tables(0).Rows.Count - 1)
                    If CInt(DS_Banks.Tables(0).Rows(i)("BANK_ID")) = CInt(.Rows(0)("BANK_ID")) Then
                        cmbBanks.SelectedIndex = i
                    End If
                Next


                If IsDBNull(.Rows(0)("D_PS")) Then
                    tbD_PS.Text = ""
                Else
                    ' Convert.ToDateTime accepts a DateTime or a parsable string, and the text is
                    ' shown as day.month.year.
                    tbD_PS.Text = Format(Convert.ToDateTime(.Rows(0)("D_PS")), "dd.MM.yyyy")
                End If


                If IsDBNull(.Rows(0)("D_UNLOAD")) Then
                    tbD_UnLoad.Text = ""
                    BtnClrD_UnLoad.Enabled = False
                Else
                    ' This value is formatted as it comes from the row, without CDate, and keeps
                    ' hours and minutes in 24-hour form. The clear button is usable only when
                    ' there is a date to clear.
                    tbD_UnLoad.Text = Format(.Rows(0)("D_UNLOAD"), "dd.MM.yyyy HH:mm")
                    BtnClrD_UnLoad.Enabled = True
                End If

                ' Only NULL against non-NULL is checked, so any stored value, 0 included, marks
                ' the project flag and turns the label blue.
                If IsDBNull(.Rows(0)("PRIZ_PROJECT")) Then
                    ChbPriz_Project.Checked = False
                    LblProjectPS.ForeColor = Color.Black
                Else
                    ChbPriz_Project.Checked = True
                    LblProjectPS.ForeColor = Color.Blue
                End If


                If IsDBNull(.Rows(0)("NAMER")) Then
                    tbNameR.Text = ""
                Else
                    ' Trim strips padding spaces, such as those from fixed-width character
                    ' columns, before display.
                    tbNameR.Text = Trim(.Rows(0)("NAMER"))
                End If

                If IsDBNull(.Rows(0)("SUB")) Then
                    tbSub.Text = ""
                Else
                    tbSub.Text = Trim(.Rows(0)("SUB"))
                End If


                If IsDBNull(.Rows(0)("REGION")) Then
                    tbRegion.Text = ""
                Else
                    tbRegion.Text = Trim(.Rows(0)("REGION"))
                End If


                If IsDBNull(.Rows(0)("CITY")) Then
                    tbCity.Text = ""
                Else
                    tbCity.Text = Trim(.Rows(0)("CITY"))
                End If


                If IsDBNull(.Rows(0)("PUNKT")) Then
                    tbPunkt.Text = ""
                Else
                    tbPunkt.Text = Trim(.Rows(0)("PUNKT"))
                End If


                If IsDBNull(.Rows(0)("STREET")) Then
                    tbStreet.Text = ""
                Else
                    tbStreet.Text = Trim(.Rows(0)("STREET"))
                End If


                If IsDBNull(.Rows(0)("HOUSE")) Then
                    tbHouse.Text = ""
                Else
                    tbHouse.Text = Trim(.Rows(0)("HOUSE"))
                End If


                If IsDBNull(.Rows(0)("KORPUS")) Then
                    tbKorpus.Text = ""
                Else
                    tbKorpus.Text = Trim(.Rows(0)("KORPUS"))
                End If


                If IsDBNull(.Rows(0)("OFFICE")) Then
                    tbOffice.Text = ""
                Else
                    tbOffice.Text = Trim(.Rows(0)("OFFICE"))
                End If


                If IsDBNull(.Rows(0)("OGRN")) Then
                    tbOGRN.Text = ""
                Else
                    tbOGRN.Text = Trim(.Rows(0)("OGRN"))
                End If


                If IsDBNull(.Rows(0)("DGR")) Then
                    tbDGR.Text = ""
                Else
                    tbDGR.Text = Format(CDate(.Rows(0)("DGR")), "dd.MM.yyyy")
                End If

                If IsDBNull(.Rows(0)("INN")) Then
                    tbINN.Text = ""
                Else
                    tbINN.Text = Trim(.Rows(0)("INN"))
                End If


                If IsDBNull(.Rows(0)("KPP")) Then
                    tbKPP.Text = ""
                Else
                    tbKPP.Text = Trim(.Rows(0)("KPP"))
                End If


                ' These two columns have no NULL check; a NULL makes CInt throw, the Catch block
                ' reports it, and every field below keeps its earlier content.
                DOG_ID_Saved = CInt(.Rows(0)("DOG_ID"))
                DOG_NPP_Saved = CInt(.Rows(0)("DOG_NPP"))


                If IsDBNull(.Rows(0)("N_PS_DR")) Then
                    tbN_PS_DR.Text = ""
                Else
                    tbN_PS_DR.Text = Trim(.Rows(0)("N_PS_DR"))
                End If

                If IsDBNull(.Rows(0)("D_PRED")) Then
                    tbD_PRED.Text = ""
                Else
                    tbD_PRED.Text = Format(CDate(.Rows(0)("D_PRED")), "dd.MM.yyyy")
                End If


                If IsDBNull(.Rows(0)("N_PS_MOD")) Then
                    tbN_PS_MOD.Text = ""
                Else
                    tbN_PS_MOD.Text = Trim(.Rows(0)("N_PS_MOD"))
                End If


                If IsDBNull(.Rows(0)("D_PS_MOD")) Then
                    tbD_PS_MOD.Text = ""
                Else
                    tbD_PS_MOD.Text = Format(CDate(.Rows(0)("D_PS_MOD")), "dd.MM.yyyy")
                End If

                If IsDBNull(.Rows(0)("D_PRED_PEREOF")) Then
                    tbD_PRED_PEREOF.Text = ""
                Else
                    tbD_PRED_PEREOF.Text = Format(CDate(.Rows(0)("D_PRED_PEREOF")), "dd.MM.yyyy")
                End If


                If IsDBNull(.Rows(0)("PRIM")) Then
                    tbPRIM.Text = ""
                Else
                    tbPRIM.Text = Trim(.Rows(0)("PRIM"))
                End If

                If IsDBNull(.Rows(0)("D_CLOSE")) Then
                    tbD_CLOSE.Text = ""
                Else
                    tbD_CLOSE.Text = Format(CDate(.Rows(0)("D_CLOSE")), "dd.MM.yyyy")
                End If

                If IsDBNull(.Rows(0)("O_CLOSE")) Then
                    cmbO_CLOSE.Text = ""
                Else
                    cmbO_CLOSE.Text = Trim(.Rows(0)("O_CLOSE"))
                End If


                If IsDBNull(.Rows(0)("F2_R61_G1")) Then
                    tbF2_R61_G1.Text = ""
                Else
                    tbF2_R61_G1.Text = Trim(.Rows(0)("F2_R61_G1"))
                End If


                If IsDBNull(.Rows(0)("F2_R61_G2")) Then
                    cmbF2_R61_G2.Text = ""
                Else
                    cmbF2_R61_G2.Text = Trim(.Rows(0)("F2_R61_G2"))
                End If


                If IsDBNull(.Rows(0)("F2_R61_G3")) Then
                    tbF2_R61_G3.Text = ""
                Else
                    tbF2_R61_G3.Text = Trim(.Rows(0)("F2_R61_G3"))
                End If


                If IsDBNull(.Rows(0)("F2_R61_G4")) Then
                    tbF2_R61_G4.Text = ""
                Else
                    tbF2_R61_G4.Text = Trim(.Rows(0)("F2_R61_G4"))
                End If

                ' tbNAMEV is cleared only on the NULL branch; when the column has a value, this
                ' method leaves tbNAMEV unchanged.
                If IsDBNull(.Rows(0)("F2_R62_G1")) Then
                    cmbF2_R62_G1.Text = ""
                    tbNAMEV.Text = ""
                Else
                    cmbF2_R62_G1.Text = Trim(.Rows(0)("F2_R62_G1"))
                End If



                If IsDBNull(.Rows(0)("F2_R62_G2")) Then
                    tbF2_R62_G2.Text = ""
                Else
                    tbF2_R62_G2.Text = Trim(.Rows(0)("F2_R62_G2"))
                End If


                If IsDBNull(.Rows(0)("F2_R62_G3_DATE")) Then
                    tbF2_R62_G3_DATE.Text = ""
                Else
                    tbF2_R62_G3_DATE.Text = Format(CDate(.Rows(0)("F2_R62_G3_DATE")), "dd.MM.yyyy")
                End If


                If IsDBNull(.Rows(0)("F2_R63_USL")) Then
                    tbF2_R63_USL.Text = ""
                Else
                    tbF2_R63_USL.Text = Trim(.Rows(0)("F2_R63_USL"))
                End If

                If IsDBNull(.Rows(0)("F2_R64_USL")) Then
                    tbF2_R64_USL.Text = ""
                Else
                    tbF2_R64_USL.Text = Trim(.Rows(0)("F2_R64_USL"))
                End If

                ' Like the project flag, these six boxes reflect only whether the column is NULL,
                ' not what value it holds.
                If IsDBNull(.Rows(0)("F2_R65_MFK")) Then
                    chkF2_R65_MFK.Checked = False
                Else
                    chkF2_R65_MFK.Checked = True
                End If

                If IsDBNull(.Rows(0)("F2_R65_EBRR")) Then
                    chkF2_R65_EBRR.Checked = False
                Else
                    chkF2_R65_EBRR.Checked = True
                End If

                If IsDBNull(.Rows(0)("F2_R65_MB")) Then
                    chkF2_R65_MB.Checked = False
                Else
                    chkF2_R65_MB.Checked = True
                End If

                If IsDBNull(.Rows(0)("F2_R65_DMFO")) Then
                    chkF2_R65_DMFO.Checked = False
                Else
                    chkF2_R65_DMFO.Checked = True
                End If

                If IsDBNull(.Rows(0)("F2_R65_KRED")) Then
                    chkF2_R65_KRED.Checked = False
                Else
                    chkF2_R65_KRED.Checked = True
                End If

                If IsDBNull(.Rows(0)("F2_R66_INVEST")) Then
                    chkF2_R66_INVEST.Checked = False
                Else
                    chkF2_R66_INVEST.Checked = True
                End If

                If IsDBNull(.Rows(0)("F2_R67_SUM")) Then
                    tbF2_R67_SUM.Text = ""
                Else
                    tbF2_R67_SUM.Text = Trim(.Rows(0)("F2_R67_SUM"))
                End If


                ' 0 stands for no authorised person in CurUpolnomBID and the two R fields. Trim
                ' before CInt lets padded numeric strings convert.
                If IsDBNull(.Rows(0)("UPOLNOMB_ID")) Then
                    CurUpolnomBID = 0
                Else
                    CurUpolnomBID = CInt(Trim(.Rows(0)("UPOLNOMB_ID")))
                End If
                If IsDBNull(.Rows(0)("UPOLNOMR_ID1")) Then
                    CurUpolnomR1ID = 0
                Else
                    CurUpolnomR1ID = CInt(Trim(.Rows(0)("UPOLNOMR_ID1")))
                End If
                If IsDBNull(.Rows(0)("UPOLNOMR_ID2")) Then
                    CurUpolnomR2ID = 0
                Else
                    CurUpolnomR2ID = CInt(Trim(.Rows(0)("UPOLNOMR_ID2")))
                End If

                If IsDBNull(.Rows(0)("D_UPOLNOMB")) Then
                    tbDatePodpisiB.Text = ""
                Else
                    tbDatePodpisiB.Text = Format(CDate(.Rows(0)("D_UPOLNOMB")), "dd.MM.yyyy")
                End If

                If IsDBNull(.Rows(0)("D_UPOLNOMR1")) Then
                    tbDatePodpisiR1.Text = ""
                Else
                    tbDatePodpisiR1.Text = Format(CDate(.Rows(0)("D_UPOLNOMR1")), "dd.MM.yyyy")
                End If

                If IsDBNull(.Rows(0)("D_UPOLNOMR2")) Then
                    tbDatePodpisiR2.Text = ""
                Else
                    tbDatePodpisiR2.Text = Format(CDate(.Rows(0)("D_UPOLNOMR2")), "dd.MM.yyyy")
                End If

            End With


        Catch ex As Exception

            ' Chr(13) + Chr(10) puts the exception text on a new line. Unlike the not-found case,
            ' the form stays open after this error, partly filled.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " + Chr(13) + Chr(10) & ex.Message.ToString(), Me.Text)

        Finally
            ' Runs after a normal finish, after an exception and after the early Return. It closes
            ' gConString even if the connection was already open before this method was called.
            gConString.Close()

        End Try


    End Sub

End Class

End Namespace
