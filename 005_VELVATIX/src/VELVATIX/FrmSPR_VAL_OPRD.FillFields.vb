' Loads one currency-operation row through the stored procedure U_SPR_VAL_OPR_SELECT_BY_NPP, keyed
' by the saved resident and operation ids, and copies each column into the form's text boxes,
' combo boxes, checkbox and bank label. Id columns are shown by finding the matching row in lookup
' datasets (DS_Banks, DS_SCHET, DS_PS, DS_UpolnomBID, DS_UpolnomRID) and selecting the combo item
' at that row's position, so those datasets must be filled before FillFields runs and their row
' order must match the combo items. The add button sends control to Add or Edit according to the
' two add flags. MakeSomeParameters turns the control state back into string values, using the
' literal text NULL where a field is empty.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Net.Mail
Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD
    Inherits System.Windows.Forms.Form

    'для добавления данных в таблицу U_VAL_OPR_SHIFR

    'для обновления или добавления данных в таблицу U_SPR_VAL_OPRD

    Private Sub FillFields()
        '
        ' Для заполнения текстовых полей на форме на основе данных из таблицы U_SPR_VAL_OPR
        '            
        ' ПРИМЕЧАНИЕ. Поля D_ZA и N_ZA заполняются данными из вкладки "Операция" формы "Кредитная заявка структурного подразделения Банка"
        '

        Dim DS As New DataSet()

        Try
            ' The two ids are read from shared members of the form type, so they must be set
            ' before this method runs. The adapter is built on gConString, which is later closed
            ' as a connection object.
            Dim DA As New SqlClient.SqlDataAdapter( _
                "EXECUTE U_SPR_VAL_OPR_SELECT_BY_NPP " & _
                " @RESIDENT_ID = " & FrmSPR_VAL_OPRD.RESIDENT_ID_Saved.ToString & _
                ", @VO_ID       = " & FrmSPR_VAL_OPRD.VO_ID_Saved.ToString, _
                gConString)
            ' Only the first result table is read. Fill opens and closes the connection itself
            ' when it starts out closed.
            DA.Fill(DS)
            ' When no row comes back, the form closes itself and exits. The Finally
            ' block below still runs.
            If DS.Tables(0).Rows.Count <= 0 Then
                MsgError("Валютная операция не найдена. Обновите список Справок о валютных операциях.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            ' Every column below follows the same pattern: DBNull clears the control, and any
            ' other value is trimmed to text or formatted as a date.
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("SPR_ID")) Then
                tbNumberSpravki.Text = ""
            Else
                tbNumberSpravki.Text = Trim(DS.Tables(0).Rows(0)("SPR_ID"))
            End If

            ' D_PRED
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("D_PRED")) Then
                tbD_PRED.Text = ""
            Else
                ' D_PRED is trimmed to a string and parsed with CDate before formatting.
                ' D_PRED_BANK below is formatted directly from the column value.
                tbD_PRED.Text = Format(CDate(Trim(DS.Tables(0).Rows(0)("D_PRED"))), "dd.MM.yyyy")
            End If

            ' D_PRED_BANK
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("D_PRED_BANK")) Then
                tbD_PRED_BANK.Text = ""
            Else
                tbD_PRED_BANK.Text = Format(DS.Tables(0).Rows(0)("D_PRED_BANK"), "dd.MM.yyyy")
            End If

            ' BANK_ID
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("BANK_ID")) Then
                ' An index of -1 leaves the combo with no selection.
                cmbBanks.SelectedIndex = -1
            Else
                ' The loop does not stop at the first hit, so if ids repeat, the last matching row
                ' wins. The row position i is used as the combo index.
                For i As Integer = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If DS_Banks.Tables(0).Rows(i)("BANK_ID") = DS.Tables(0).Rows(0)("BANK_ID") Then
                        cmbBanks.SelectedIndex = i
                    End If
                Next
            End If

            ' D_UNLOAD
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("D_UNLOAD")) Then
                tbD_UnLoad.Text = ""
                ' The clear button for the unload date is only enabled when a date is actually
                ' stored.
                BtnClrD_UnLoad.Enabled = False
            Else
                tbD_UnLoad.Text = Format(DS.Tables(0).Rows(0)("D_UNLOAD"), "dd.MM.yyyy HH:mm")
                BtnClrD_UnLoad.Enabled = True
            End If

            ' FLAG_READY_TO_BANK
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("FLAG_READY_TO_BANK")) Then
                ' Any non-null value counts as ready. MakeSomeParameters writes back '*' for
                ' checked.
                ChbFlagReadyToBank.Checked = False
            Else
                ChbFlagReadyToBank.Checked = True
            End If
            ' Runs after the checkbox has been set, so it sees the loaded flag.
            SetFlagReadyToBank()

            ' NPP
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("NPP")) Then
                tbNPP.Text = ""
            Else
                tbNPP.Text = Trim(DS.Tables(0).Rows(0)("NPP"))
            End If

            ' N_UVED
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("N_UVED")) Then
                tbN_UVED.Text = ""
            Else
                tbN_UVED.Text = Trim(DS.Tables(0).Rows(0)("N_UVED"))
            End If

            ' SCHET_ID
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("SCHET_ID")) Then
                cmbNumSchet.SelectedIndex = -1
            Else
                For i As Integer = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                    If DS_SCHET.Tables(0).Rows(i)("SCHET_ID") = DS.Tables(0).Rows(0)("SCHET_ID") Then
                        cmbNumSchet.SelectedIndex = i
                    End If
                Next
            End If

            ' D_SPR
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("D_SPR")) Then
                tbD_SPR.Text = ""
            Else
                tbD_SPR.Text = Format(CDate(Trim(DS.Tables(0).Rows(0)("D_SPR"))), "dd.MM.yyyy")
            End If

            ' DIRECTION
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("DIRECTION")) Then
                cmbDIRECTION.SelectedIndex = -1
            Else
                ' FindString is a prefix match. A stored value such as "1" selects the first item
                ' whose text begins with "1", and it gives -1 when nothing matches.
                ' MakeSomeParameters reads back the first character, which completes the round
                ' trip.
                cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString(Trim(DS.Tables(0).Rows(0)("DIRECTION")))
            End If

            ' KODOP
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("KODOP")) Then
                cmbKODOP.SelectedIndex = -1
            Else
                cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(Trim(DS.Tables(0).Rows(0)("KODOP")))
                ' Setting Text after the exact search keeps the stored code visible even when
                ' FindStringExact returns -1.
                cmbKODOP.Text = Trim(DS.Tables(0).Rows(0)("KODOP"))
            End If

            ' VALP
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("VALP")) Then
                cmbVALP.SelectedIndex = -1
            Else
                cmbVALP.SelectedIndex = cmbVALP.FindStringExact(Trim(DS.Tables(0).Rows(0)("VALP")))
            End If

            ' SUMP
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("SUMP")) Then
                tbSUMP.Text = ""
            Else
                tbSUMP.Text = Trim(DS.Tables(0).Rows(0)("SUMP"))
            End If

            ' D_ZA
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("D_ZA")) Then
                tbD_ZA.Text = ""
            Else
                tbD_ZA.Text = Format(CDate(Trim(DS.Tables(0).Rows(0)("D_ZA"))), "dd.MM.yyyy")
            End If

            ' N_ZA
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("N_ZA")) Then
                tbN_ZA.Text = ""
            Else
                tbN_ZA.Text = Trim(DS.Tables(0).Rows(0)("N_ZA"))
            End If

            ' PS_ID
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("PS_ID")) Then
                cmbPS.SelectedIndex = -1
            Else
                For i As Integer = 0 To DS_PS.Tables(0).Rows.Count - 1
                    If DS.Tables(0).Rows(0)("PS_ID") = DS_PS.Tables(0).Rows(i)("PS_ID") Then
                        cmbPS.SelectedIndex = i
                    End If
                Next
            End If

            ' VALK
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("VALK")) Then
                cmbVALK.SelectedIndex = -1
            Else
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(DS.Tables(0).Rows(0)("VALK")))
            End If

            ' SUMK
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("SUMK")) Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(DS.Tables(0).Rows(0)("SUMK"))
            End If

            ' KKURS
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("KKURS")) Then
                tbKKURS.Text = ""
            Else
                tbKKURS.Text = Trim(DS.Tables(0).Rows(0)("KKURS"))
            End If

            ' PRIM
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("PRIM")) Then
                tbPrim.Text = ""
            Else
                tbPrim.Text = DS.Tables(0).Rows(0)("PRIM").ToString().Trim
            End If

            ' UPOLNOMB_ID
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("UPOLNOMB_ID")) Then
                cmbFIOUpolnomB.SelectedIndex = -1
            Else
                For i As Integer = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                    If DS.Tables(0).Rows(0)("UPOLNOMB_ID") = DS_UpolnomBID.Tables(0).Rows(i)("UPOLNOMB_ID") Then
                        cmbFIOUpolnomB.SelectedIndex = i
                    End If
                Next
            End If

            ' UPOLNOMR_ID1 
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("UPOLNOMR_ID1")) Then
                cmbFIOUpolnomR1.SelectedIndex = -1
            Else
                For i As Integer = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                    ' Both responsible-person combos look up ids in the same DS_UpolnomRID table,
                    ' matching different columns of the operation row.
                    If DS.Tables(0).Rows(0)("UPOLNOMR_ID1") = DS_UpolnomRID.Tables(0).Rows(i)("UPOLNOMR_ID") Then
                        cmbFIOUpolnomR1.SelectedIndex = i
                    End If
                Next
            End If

            ' UPOLNOMR_ID2 
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("UPOLNOMR_ID2")) Then
                cmbFIOUpolnomR2.SelectedIndex = -1
            Else
                For i As Integer = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                    If DS.Tables(0).Rows(0)("UPOLNOMR_ID2") = DS_UpolnomRID.Tables(0).Rows(i)("UPOLNOMR_ID") Then
                        cmbFIOUpolnomR2.SelectedIndex = i
                    End If
                Next
            End If

            ' SPR_ID_BANK
            If Convert.IsDBNull(DS.Tables(0).Rows(0)("SPR_ID_BANK")) Then
                LblBankInfo.Text = ""
            Else
                ' For example, SPR_ID_BANK 15 and NPP_BANK 3 produce "В Банке: справка № 15 строка
                ' № 3". A null NPP_BANK leaves only the certificate part.
                LblBankInfo.Text = "В Банке: справка № " & DS.Tables(0).Rows(0)("SPR_ID_BANK").ToString()

                ' NPP_BANK
                If Not Convert.IsDBNull(DS.Tables(0).Rows(0)("NPP_BANK")) Then
                    LblBankInfo.Text += " строка № " & DS.Tables(0).Rows(0)("NPP_BANK").ToString()
                End If
            End If

        Catch ex As Exception
            ' The full exception text is shown, and the form stays open with whatever fields were
            ' filled before the failure.
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT_BY_NPP: " & vbCrLf & ex.ToString(), Me.Text)
        Finally
            ' Runs on every path, including the early exit for a missing row and the error path.
            gConString.Close()
        End Try
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Either add flag sends the click to Add. Only when both are false is the record edited.
        If Priz_ADD_Spr Or Priz_ADD_Opr Then
            Add()
        Else
            Edit()
        End If
    End Sub

    Private Sub MakeSomeParameters()

        ' Only the first character of the trimmed combo text is kept. Empty text gives an empty
        ' string.
        DIRECTION = Mid(cmbDIRECTION.Text.Trim(), 1, 1)

        ' An empty combo text gives the literal string NULL instead of an id. A non-empty text
        ' must have a selected item, because SelectedIndex is used as the DS_PS row position.
        If cmbPS.Text.Trim.Length = 0 Then
            PS_ID = "NULL"
        Else
            PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex)("PS_ID").ToString.Trim
        End If

        ' The name comparison ignores case. When this form is opened from FrmOplata to add an
        ' operation to an existing certificate, the number comes from the combo. Otherwise it
        ' comes from the text box filled by FillFields.
        If Parent_Form.ToUpper() = "FrmOplata".ToUpper And _
            Not Priz_ADD_Spr And Priz_ADD_Opr Then
            NumberSpravki = cmbNumberSpravki.Text.Trim
        Else
            NumberSpravki = tbNumberSpravki.Text.Trim
        End If

        ' The flag becomes either the bare text NULL or the quoted text '*', with the quote
        ' characters included in the string.
        If Not ChbFlagReadyToBank.Checked Then
            FLAG_READY_TO_BANK = "NULL"
        Else
            FLAG_READY_TO_BANK = "'*'"
        End If
    End Sub

End Class
End Namespace
