' Loads one deal passport record through a stored procedure, keyed by the saved resident and
' passport IDs, and copies its single row into the edit form's controls and form-level fields.
' Count columns in the row decide whether the bank can still be changed. The passport number
' string is cut into its parts by fixed character positions. Dates become dd.MM.yyyy text, and
' null columns leave controls empty, unchecked or hidden. RESIDENT_ID_Saved, ID_Saved and DS_Banks
' must already be set, because the query parameters and the bank lookup read them.
Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On any error a message is shown and the form stays open. Controls filled before the failing
    ''' step keep their new values, and the rest keep whatever they held before the call.
    ''' </summary>
    Private Sub Read_PS()
        Dim S_Sql1 As System.Data.SqlClient.SqlDataAdapter
        Dim DS1 As New System.Data.DataSet
        Dim I As Integer

        Try
            ' The procedure arguments are bound as named parameters, so the IDs never become part
            ' of the SQL text. gConString is the connection the adapter runs on.
            S_Sql1 = New System.Data.SqlClient.SqlDataAdapter("EXECUTE U_PS_SELECT_BY_ID " & _
                " @RESIDENT_ID = @RESIDENT_ID" & _
                ", @PS_ID       = @PS_ID", _
                gConString)
            S_Sql1.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            S_Sql1.SelectCommand.Parameters.AddWithValue("@PS_ID", ID_Saved)
            ' Only the first table's row 0 is read after this, so any further rows the procedure
            ' returns are ignored.
            S_Sql1.Fill(DS1)
            ' If no row comes back, the form closes itself. Exit Sub still runs the
            ' Finally block, so the connection is closed on this path too.
            If DS1.Tables(0).Rows.Count <= 0 Then

                Common.MsgError("Паспорт Сделки не найден. Обновите список Паспортов сделок.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            ' Bank choice is re-enabled first because the four checks below can only disable it.
            ' Without this reset the controls would keep whatever disabled state they had before
            ' this call.
            cmbBanks.Enabled = True
            btnAddBank.Enabled = True

            'обнуляем или записываем кол-кто строк в табл. u_oper
            If IsDBNull(DS1.Tables(0).Rows(0).Item("KOL_OPLATA")) = False Then
                ' A null or zero count leaves the bank controls enabled. Any nonzero count in any
                ' of the four columns disables them. For example, KOL_OPLATA = 0 and KOL_SPR_RUB =
                ' 2 still ends with both controls disabled.
                If (CType(DS1.Tables(0).Rows(0).Item("KOL_OPLATA"), Integer) <> 0) Then
                    cmbBanks.Enabled = False
                    btnAddBank.Enabled = False
                End If
            End If

            'обнуляем или записываем кол-кто строк в табл. u_spr_val_opr
            If IsDBNull(DS1.Tables(0).Rows(0).Item("KOL_SPR_VAL_OPR")) = False Then
                If (CType(DS1.Tables(0).Rows(0).Item("KOL_SPR_VAL_OPR"), Integer) <> 0) Then
                    cmbBanks.Enabled = False
                    btnAddBank.Enabled = False
                End If
            End If

            'обнуляем или записываем кол-кто строк в табл. u_spr_confirm
            If IsDBNull(DS1.Tables(0).Rows(0).Item("KOL_SPR_CONFIRM")) = False Then
                If (CType(DS1.Tables(0).Rows(0).Item("KOL_SPR_CONFIRM"), Integer) <> 0) Then
                    cmbBanks.Enabled = False
                    btnAddBank.Enabled = False
                End If
            End If

            'обнуляем или записываем кол-кто строк в табл. u_spr_rub
            If IsDBNull(DS1.Tables(0).Rows(0).Item("KOL_SPR_RUB")) = False Then
                If (CType(DS1.Tables(0).Rows(0).Item("KOL_SPR_RUB"), Integer) <> 0) Then
                    cmbBanks.Enabled = False
                    btnAddBank.Enabled = False
                End If
            End If

            'записываем наименование банка
            For I = 0 To DS_Banks.Tables(0).Rows.Count - 1
                ' Every bank row is scanned with no early exit, so if a BANK_ID appears twice the
                ' last matching index wins. If nothing matches, SelectedIndex keeps its previous
                ' value. A null BANK_ID in the passport row makes CType throw, which ends the load
                ' in Catch.
                If CType(DS_Banks.Tables(0).Rows(I).Item("BANK_ID"), Integer) = CType(DS1.Tables(0).Rows(0).Item("BANK_ID"), Integer) Then
                    Me.cmbBanks.SelectedIndex = I
                End If
            Next

            ' Substring is zero-based, so index 19 is the 20th character, the same one Mid(...,
            ' 20, 1) reads below. FindString returns -1 when no item starts with it, which clears
            ' the selection. A number shorter than 20 characters makes Substring throw, so none of
            ' the text boxes below get filled.
            strTypePS_BeforEdit = DS1.Tables(0).Rows(0).Item("N_PS").ToString.Substring(19, 1)
            Me.cmbKodContract.SelectedIndex = Me.cmbKodContract.FindString(strTypePS_BeforEdit)

            ' Mid is one-based: characters 1–8, 10–13, 15–18, 20 and 22 go to the five boxes, and
            ' characters 9, 14, 19 and 21 are not copied anywhere. Unlike Substring, Mid returns a
            ' shorter or empty string when the number is too short instead of throwing.
            Me.tbN_PS.Text = Mid(DS1.Tables(0).Rows(0).Item("N_PS"), 1, 8)
            Me.tbRegN1.Text = Mid(DS1.Tables(0).Rows(0).Item("N_PS"), 10, 4)
            Me.tbRegN2.Text = Mid(DS1.Tables(0).Rows(0).Item("N_PS"), 15, 4)
            Me.tbRezerv.Text = Mid(DS1.Tables(0).Rows(0).Item("N_PS"), 22, 1)
            Me.tbKodContract.Text = Mid(DS1.Tables(0).Rows(0).Item("N_PS"), 20, 1)

            If IsDBNull(DS1.Tables(0).Rows(0).Item("D_PS")) = True Then
                Me.tbD_PS.Text = ""
            Else
                ' Only this date is passed through Convert.ToDateTime. The other dates hand the
                ' column value straight to Format.
                Me.tbD_PS.Text = Format(Convert.ToDateTime(DS1.Tables(0).Rows(0).Item("D_PS")), "dd.MM.yyyy")
            End If

            'дата выгрузки
            If IsDBNull(DS1.Tables(0).Rows(0).Item("D_UNLOAD")) = True Then
                Me.tbD_UnLoad.Text = ""
                BtnClrD_UnLoad.Enabled = False
            Else
                ' The unload date keeps hours and minutes. Its clear button is enabled only when
                ' there is a date to clear.
                Me.tbD_UnLoad.Text = Format(DS1.Tables(0).Rows(0).Item("D_UNLOAD"), "dd.MM.yyyy HH:mm")
                BtnClrD_UnLoad.Enabled = True
            End If


            'проект договора
            If IsDBNull(DS1.Tables(0).Rows(0).Item("PRIZ_PROJECT")) = True Then
                ' Any non-null value counts as a project, whatever the value is. The label colour
                ' follows the checkbox: black when unset, blue when set.
                Me.ChbPriz_Project.Checked = False
                LblProjectPS.ForeColor = System.Drawing.Color.Black
            Else
                Me.ChbPriz_Project.Checked = True
                LblProjectPS.ForeColor = System.Drawing.Color.Blue
            End If

            ' Text columns from here on are trimmed, and a null becomes an empty string.
            If IsDBNull(DS1.Tables(0).Rows(0).Item("NAMER")) = True Then
                Me.tbNameR.Text = ""
            Else
                Me.tbNameR.Text = Trim(DS1.Tables(0).Rows(0).Item("NAMER"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("SUB")) = True Then
                Me.tbSub.Text = ""
            Else
                Me.tbSub.Text = Trim(DS1.Tables(0).Rows(0).Item("SUB"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("REGION")) = True Then
                Me.tbRegion.Text = ""
            Else
                Me.tbRegion.Text = Trim(DS1.Tables(0).Rows(0).Item("REGION"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("CITY")) = True Then
                Me.tbCity.Text = ""
            Else
                Me.tbCity.Text = Trim(DS1.Tables(0).Rows(0).Item("CITY"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("PUNKT")) = True Then
                Me.tbPunkt.Text = ""
            Else
                Me.tbPunkt.Text = Trim(DS1.Tables(0).Rows(0).Item("PUNKT"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("STREET")) = True Then
                Me.tbStreet.Text = ""
            Else
                Me.tbStreet.Text = Trim(DS1.Tables(0).Rows(0).Item("STREET"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("HOUSE")) = True Then
                Me.tbHouse.Text = ""
            Else
                Me.tbHouse.Text = Trim(DS1.Tables(0).Rows(0).Item("HOUSE"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("KORPUS")) = True Then
                Me.tbKorpus.Text = ""
            Else
                Me.tbKorpus.Text = Trim(DS1.Tables(0).Rows(0).Item("KORPUS"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("OFFICE")) = True Then
                Me.tbOffice.Text = ""
            Else
                Me.tbOffice.Text = Trim(DS1.Tables(0).Rows(0).Item("OFFICE"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("OGRN")) = True Then
                Me.tbOGRN.Text = ""
            Else
                Me.tbOGRN.Text = Trim(DS1.Tables(0).Rows(0).Item("OGRN"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("INN")) = True Then
                Me.tbINN.Text = ""
            Else
                Me.tbINN.Text = Trim(DS1.Tables(0).Rows(0).Item("INN"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("KPP")) = True Then
                Me.tbKPP.Text = ""
            Else
                Me.tbKPP.Text = Trim(DS1.Tables(0).Rows(0).Item("KPP"))
            End If

            ' Unlike the surrounding columns, these two are read without a DBNull check.
            DOG_ID_Saved = DS1.Tables(0).Rows(0).Item("DOG_ID")
            DOG_NPP_Saved = DS1.Tables(0).Rows(0).Item("DOG_NPP")

            If IsDBNull(DS1.Tables(0).Rows(0).Item("D_PRED")) = True Then
                Me.tbD_PRED.Text = ""
            Else
                Me.tbD_PRED.Text = Format(DS1.Tables(0).Rows(0).Item("D_PRED"), "dd.MM.yyyy")
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("D_OFORM_PEREVOD")) = True Then
                Me.tbD_OFORM_PEREVOD.Text = ""
            Else
                Me.tbD_OFORM_PEREVOD.Text = Format(DS1.Tables(0).Rows(0).Item("D_OFORM_PEREVOD"), "dd.MM.yyyy")
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("D_CLOSE")) = True Then
                Me.tbD_CLOSE.Text = ""
            Else
                Me.tbD_CLOSE.Text = Format(DS1.Tables(0).Rows(0).Item("D_CLOSE"), "dd.MM.yyyy")
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("O_CLOSE")) = True Then
                Me.cmbO_CLOSE.Text = ""
            Else
                Me.cmbO_CLOSE.Text = Trim(DS1.Tables(0).Rows(0).Item("O_CLOSE"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("N_PS_DR")) = True Then
                Me.tbN_PS_DR.Text = ""
            Else
                Me.tbN_PS_DR.Text = Trim(DS1.Tables(0).Rows(0).Item("N_PS_DR"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("TYPE_DOC_PRED")) = True Then
                ' -1 clears the selection, so a null type shows no item rather than the one chosen
                ' previously.
                Me.cmbTYPE_DOC_PRED.SelectedIndex = -1
            Else
                ' FindString picks the first item whose text starts with the stored value,
                ' ignoring case. It returns -1 when none does.
                Me.cmbTYPE_DOC_PRED.SelectedIndex = Me.cmbTYPE_DOC_PRED.FindString(DS1.Tables(0).Rows(0).Item("TYPE_DOC_PRED"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("DATE_DOC_PRED")) = True Then
                Me.tbDATE_DOC_PRED.Text = ""
            Else
                Me.tbDATE_DOC_PRED.Text = Format(DS1.Tables(0).Rows(0).Item("DATE_DOC_PRED"), "dd.MM.yyyy")
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("TYPE_PS_NAPRAV")) = True Then
                Me.cmbTYPE_PS_NAPRAV.SelectedIndex = -1
            Else
                Me.cmbTYPE_PS_NAPRAV.SelectedIndex = Me.cmbTYPE_PS_NAPRAV.FindString(DS1.Tables(0).Rows(0).Item("TYPE_PS_NAPRAV"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("DATE_PS_NAPRAV")) = True Then
                Me.tbDATE_PS_NAPRAV.Text = ""
            Else
                Me.tbDATE_PS_NAPRAV.Text = Format(DS1.Tables(0).Rows(0).Item("DATE_PS_NAPRAV"), "dd.MM.yyyy")
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("NAMEB_OFORM")) = True Then
                Me.tbNAMEB_OFORM.Text = ""
            Else
                Me.tbNAMEB_OFORM.Text = Trim(DS1.Tables(0).Rows(0).Item("NAMEB_OFORM"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R61_G1")) = True Then
                Me.tbF2_R61_G1.Text = ""
            Else
                Me.tbF2_R61_G1.Text = Trim(DS1.Tables(0).Rows(0).Item("F2_R61_G1"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R61_G2")) = True Then
                Me.cmbF2_R61_G2.Text = ""
            Else
                Me.cmbF2_R61_G2.Text = Trim(DS1.Tables(0).Rows(0).Item("F2_R61_G2"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R61_G3")) = True Then
                Me.tbF2_R61_G3.Text = ""
            Else
                Me.tbF2_R61_G3.Text = Trim(DS1.Tables(0).Rows(0).Item("F2_R61_G3"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R61_G4")) = True Then
                Me.tbF2_R61_G4.Text = ""
            Else
                Me.tbF2_R61_G4.Text = Trim(DS1.Tables(0).Rows(0).Item("F2_R61_G4"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R8_2")) = True Then
                Me.tbF2_R8_2.Text = ""
            Else
                Me.tbF2_R8_2.Text = Trim(DS1.Tables(0).Rows(0).Item("F2_R8_2"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R62_G1")) = True Then
                ' A null currency code also clears tbNAMEV. A non-null code leaves tbNAMEV
                ' untouched here.
                Me.cmbF2_R62_G1.Text = ""
                Me.tbNAMEV.Text = ""
            Else
                Me.cmbF2_R62_G1.Text = Trim(DS1.Tables(0).Rows(0).Item("F2_R62_G1"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R62_G2")) = True Then
                Me.tbF2_R62_G2.Text = ""
            Else
                Me.tbF2_R62_G2.Text = Trim(DS1.Tables(0).Rows(0).Item("F2_R62_G2"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R62_G3_DATE")) = True Then
                Me.tbF2_R62_G3_DATE.Text = ""
            Else
                Me.tbF2_R62_G3_DATE.Text = Format(DS1.Tables(0).Rows(0).Item("F2_R62_G3_DATE"), "dd.MM.yyyy")
            End If


            ' Each checkbox reflects only whether the column has a value, not what the value is.
            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R9_1_1")) = True Then Me.chkF2_R9_1_1.Checked = False Else Me.chkF2_R9_1_1.Checked = True
            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R9_1_2")) = True Then Me.chkF2_R9_1_2.Checked = False Else Me.chkF2_R9_1_2.Checked = True

            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R64_USL")) = True Then
                Me.tbF2_R64_USL.Text = ""
                ' The text box and its label are shown only when the column has a value and hidden
                ' when it is null.
                tbF2_R64_USL.Visible = False
                lblF2_R64_USL.Visible = False
            Else
                Me.tbF2_R64_USL.Text = Trim(DS1.Tables(0).Rows(0).Item("F2_R64_USL"))
                tbF2_R64_USL.Visible = True
                lblF2_R64_USL.Visible = True
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R66_INVEST")) = True Then
                Me.chkF2_R66_INVEST.Checked = False
            Else
                Me.chkF2_R66_INVEST.Checked = True
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("F2_R67_SUM")) = True Then
                Me.tbF2_R67_SUM.Text = ""
            Else
                Me.tbF2_R67_SUM.Text = Trim(DS1.Tables(0).Rows(0).Item("F2_R67_SUM"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("UPOLNOMB_ID")) = True Then
                ' A null signer ID becomes 0. A non-null one is trimmed to a string and converted
                ' implicitly to the field's type.
                CurUpolnomBID = 0
            Else
                CurUpolnomBID = Trim(DS1.Tables(0).Rows(0).Item("UPOLNOMB_ID"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("UPOLNOMR_ID1")) = True Then
                CurUpolnomR1ID = 0
            Else
                CurUpolnomR1ID = Trim(DS1.Tables(0).Rows(0).Item("UPOLNOMR_ID1"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("UPOLNOMR_ID2")) = True Then
                CurUpolnomR2ID = 0
            Else
                CurUpolnomR2ID = Trim(DS1.Tables(0).Rows(0).Item("UPOLNOMR_ID2"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("D_UPOLNOMB")) Then
                Me.tbDatePodpisiB.Text = ""
            Else
                Me.tbDatePodpisiB.Text = Format(DS1.Tables(0).Rows(0).Item("D_UPOLNOMB"), "dd.MM.yyyy")
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("D_UPOLNOMR1")) Then
                Me.tbDatePodpisiR1.Text = ""
            Else
                Me.tbDatePodpisiR1.Text = Format(DS1.Tables(0).Rows(0).Item("D_UPOLNOMR1"), "dd.MM.yyyy")
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("D_UPOLNOMR2")) Then
                Me.tbDatePodpisiR2.Text = ""
            Else
                Me.tbDatePodpisiR2.Text = Format(DS1.Tables(0).Rows(0).Item("D_UPOLNOMR2"), "dd.MM.yyyy")
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("PRIM")) Then
                Me.tbPRIM.Text = ""
            Else
                Me.tbPRIM.Text = Trim(DS1.Tables(0).Rows(0).Item("PRIM"))
            End If

            If IsDBNull(DS1.Tables(0).Rows(0).Item("PRIZ_NOT_USE")) Then
                Me.chbPRIZ_NOT_USE.Checked = False
            Else
                Me.chbPRIZ_NOT_USE.Checked = True
            End If

            'Для отладки
            If PRIZ_PEREOF_FROM_117_TO_138 = True Then
                ' These three fields are filled only when PRIZ_PEREOF_FROM_117_TO_138 is set;
                ' otherwise they keep their previous values. Nulls become empty strings and dates
                ' become dd.MM.yyyy strings.
                If IsDBNull(DS1.Tables(0).Rows(0).Item("N_PS_MOD")) = True Then
                    N_PS_MOD = ""
                Else
                    N_PS_MOD = Trim(DS1.Tables(0).Rows(0).Item("N_PS_MOD"))
                End If
                If IsDBNull(DS1.Tables(0).Rows(0).Item("D_PS_MOD")) = True Then
                    D_PS_MOD = ""
                Else
                    D_PS_MOD = Format(DS1.Tables(0).Rows(0).Item("D_PS_MOD"), "dd.MM.yyyy")
                End If

                If IsDBNull(DS1.Tables(0).Rows(0).Item("D_PRED_PEREOF")) = True Then
                    D_PRED_PEREOF = ""
                Else
                    D_PRED_PEREOF = Format(DS1.Tables(0).Rows(0).Item("D_PRED_PEREOF"), "dd.MM.yyyy")
                End If
            End If


        Catch ex As Exception
            ' Failures from the query, from the casts and from Substring all land here. Chr(13) +
            ' Chr(10) puts the exception text on its own line under the procedure name.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)
        Finally
            ' The connection is closed whichever way the Try block ends, including after an
            ' exception.
            gConString.Close()
        End Try
    End Sub

End Class
End Namespace
