' Fills the credit contract form from one stored-procedure row and sends the Save button to the
' add or edit routine. Read_DOGOVOR runs U_DOGOVOR_SELECT_BY_NPP with the saved resident, contract
' and sequence keys. It copies the first result row into text boxes, combo boxes and a checkbox,
' then enables the add-sequence and edit buttons. btnSave_Click picks AddPS or EditPS from the
' Priz_ADD flag.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the contract identified by the three saved keys into the form. The partner list in
    ''' DS_InPartner must already be filled. If no row is found, the form closes
    ''' itself.
    ''' </summary>
    Private Sub Read_DOGOVOR()
        Dim READ_DATA As New DataSet
        Dim adp As SqlDataAdapter
        Try
            ' The EXECUTE text passes the adapter's parameters on to the procedure by name, using
            ' gConString as the connection.
            adp = New SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_BY_NPP  @RESIDENT_ID = @RESIDENT_ID" _
                                     & ", @DOG_ID      = @DOG_ID" _
                                     & ", @DOG_NPP     = @DOG_NPP", _
                                    gConString)
            adp.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            adp.SelectCommand.Parameters.AddWithValue("@DOG_ID", DOG_ID_Saved)
            adp.SelectCommand.Parameters.AddWithValue("@DOG_NPP", DOG_NPP_Saved)
            adp.Fill(READ_DATA)

            If READ_DATA.Tables(0).Rows.Count <= 0 Then
                MsgError("Договор не найден.", Me.Text)
                Me.Close()
                Return
            End If
            Dim i As Integer
            ' Every partner row is scanned with no early exit, so with duplicate PARTNER_ID values
            ' the last match wins. If none matches, the combo keeps its current selection.
            For i = 0 To DS_InPartner.Tables(0).Rows.Count - 1
                If CInt(DS_InPartner.Tables(0).Rows(i).Item("PARTNER_ID")) = CInt(READ_DATA.Tables(0).Rows(0).Item("PARTNER_ID")) Then cmbListInPartner.SelectedIndex = i
            Next

            ' N_KONTR, D_KONTR and KVALK are read without a DBNull check. A null in any of them
            ' raises an exception that the Catch block reports, leaving the form partly filled.
            tbN_KONTR.Text = Trim(READ_DATA.Tables(0).Rows(0).Item("N_KONTR"))
            ' Dates are shown as dd.MM.yyyy, so day 5 of month 3 appears as 05.03 followed by the
            ' four-digit year.
            tbD_KONTR.Text = Format(Convert.ToDateTime(READ_DATA.Tables(0).Rows(0).Item("D_KONTR")), "dd.MM.yyyy")

            If IsDBNull(READ_DATA.Tables(0).Rows(0).Item("N_DOPSOGL")) = True Then
                tbN_DOPSOGL.Text = ""
            Else
                tbN_DOPSOGL.Text = Trim(READ_DATA.Tables(0).Rows(0).Item("N_DOPSOGL"))
            End If
            If IsDBNull(READ_DATA.Tables(0).Rows(0).Item("D_DOPSOGL")) = True Then
                tbD_DOPSOGL.Text = ""
            Else
                tbD_DOPSOGL.Text = Format(Convert.ToDateTime(READ_DATA.Tables(0).Rows(0).Item("D_DOPSOGL")), "dd.MM.yyyy")
            End If

            ' FindStringExact returns -1 when no item matches, which clears the combo's selection.
            cmbKVALK.SelectedIndex = cmbKVALK.FindStringExact(Trim(READ_DATA.Tables(0).Rows(0).Item("KVALK")))

            If IsDBNull(READ_DATA.Tables(0).Rows(0).Item("SUMK")) = True Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(READ_DATA.Tables(0).Rows(0).Item("SUMK"))
            End If

            If IsDBNull(READ_DATA.Tables(0).Rows(0).Item("D_END")) = True Then
                tbD_END.Text = ""
            Else
                tbD_END.Text = Format(CDate(READ_DATA.Tables(0).Rows(0).Item("D_END")), "dd.MM.yyyy")
            End If

            If IsDBNull(READ_DATA.Tables(0).Rows(0).Item("R3_G7")) = True Then
                tbR3_G7.Text = ""
            Else
                tbR3_G7.Text = Trim(READ_DATA.Tables(0).Rows(0).Item("R3_G7"))
            End If

            If IsDBNull(READ_DATA.Tables(0).Rows(0).Item("F2_R3_G8")) = True Then
                tbF2_R3_G8.Text = ""
            Else
                tbF2_R3_G8.Text = Trim(READ_DATA.Tables(0).Rows(0).Item("F2_R3_G8"))
            End If

            ' The checkbox records only whether the column holds a value, not what that value is.
            If IsDBNull(READ_DATA.Tables(0).Rows(0).Item("F2_R3_G9")) = True Then
                chkF2_R3_G9.Checked = False
            Else
                chkF2_R3_G9.Checked = True
            End If

            If IsDBNull(READ_DATA.Tables(0).Rows(0).Item("F2_R3_G10")) = True Then
                cmbF2_R3_G10.Text = ""
            Else
                ' FindString matches by prefix, unlike the exact matches used for the other
                ' combos. It selects the first item that starts with the stored text, or -1 if
                ' none does.
                cmbF2_R3_G10.SelectedIndex = cmbF2_R3_G10.FindString(READ_DATA.Tables(0).Rows(0).Item("F2_R3_G10").ToString.Trim)
            End If

            If IsDBNull(READ_DATA.Tables(0).Rows(0).Item("VID_USLUG")) = True Then
                cmbVID_USLUG.Text = ""
            Else
                cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(READ_DATA.Tables(0).Rows(0).Item("VID_USLUG").ToString.Trim)
            End If

            ' These buttons are enabled only after a full load; an early return or an exception
            ' leaves them as they were.
            btnAddDOG_NPP.Enabled = True
            btnEditDogovor.Enabled = True
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_BY_NPP: " + Chr(13) + Chr(10) + _
                     ex.Message.ToString, Me.Text)
        Finally
            ' Finally also runs after the early Return when no contract is found.
            gConString.Close()
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Priz_ADD decides whether Save creates a new record or updates the loaded one.
        If Priz_ADD = True Then
            AddPS()
        Else
            EditPS()
        End If
    End Sub

End Class
End Namespace
