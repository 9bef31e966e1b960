' Loads one payment by its resident and payment IDs through the U_OPLATA_SELECT_BY_ID stored
' procedure and copies the first returned row into the form's combos and text boxes. Bank, account
' and PS IDs are matched against the form's DS_Banks, DS_SCHET and DS_PS datasets, and codes are
' matched against combo item text. The account ID and bank code are also kept in the
' saveFromOplata_ fields. If no row comes back, the form reports it and closes. Any exception is
' shown in a message box.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD_138I
    Inherits System.Windows.Forms.Form

#Region " Код, автоматически созданный конструктором форм Windows "

#End Region


    ''' <summary>
    ''' DS_Banks, DS_SCHET and DS_PS must be filled before this runs. The loops below use a dataset
    ''' row index directly as the combo's SelectedIndex, so each combo's items must follow its
    ''' dataset's row order.
    ''' </summary>
    Private Sub FillFromOplata()
        'Заполнить переданными значениями
        Dim da As System.Data.SqlClient.SqlDataAdapter
        Dim ds As New DataSet()
        Dim i_ds As Integer

        Try
            'создать объект dataadapter
            da = New System.Data.SqlClient.SqlDataAdapter("EXECUTE U_OPLATA_SELECT_BY_ID  " _
             & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
             ", @OPL_ID      = " & VELVATIX.REFRESH.GetCurOPL_ID.ToString, [GLOBAL].gConString)
            ' Fill opens the connection if it is closed, so no explicit Open is needed here.
            da.Fill(ds)
            ' Only the first row is read. When there are no rows, the form closes and Exit Sub
            ' still passes through Finally.
            If ds.Tables(0).Rows.Count <= 0 Then
                MsgError("Платёж не найден. Обновите список Платежей.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            'определить номер строки Банков в соответствии с BANK_ID
            If Convert.IsDBNull(ds.Tables(0).Rows(0)("BANK_ID")) Then
                cmbBanks.SelectedIndex = -1
            Else
                ' The loop never exits early, so the last matching row wins. If no row matches,
                ' cmbBanks keeps whatever selection it already had.
                For i_ds = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CInt(DS_Banks.Tables(0).Rows(i_ds)("BANK_ID")) = CInt(ds.Tables(0).Rows(0)("BANK_ID")) Then
                        cmbBanks.SelectedIndex = i_ds
                    End If
                Next
            End If

            'определить номер строки Счетов в соответствии с SCHET_ID
            If Convert.IsDBNull(ds.Tables(0).Rows(0)("SCHET_ID")) Then
                cmbNumSchet.SelectedIndex = -1
                ' A null SCHET_ID is saved as 0. A non-null ID is saved even when no DS_SCHET row
                ' matched it.
                saveFromOplata_SCHET_ID = 0
            Else
                For i_ds = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                    If CInt(DS_SCHET.Tables(0).Rows(i_ds)("SCHET_ID")) = CInt(ds.Tables(0).Rows(0)("SCHET_ID")) Then
                        cmbNumSchet.SelectedIndex = i_ds
                    End If
                Next
                saveFromOplata_SCHET_ID = CInt(ds.Tables(0).Rows(0)("SCHET_ID"))
            End If

            'определить номер строки Типов в соответствии с KODS_IN_BANK
            If Convert.IsDBNull(ds.Tables(0).Rows(0)("KODS_IN_BANK")) Then
                cmbKODS_IN_BANK.SelectedIndex = -1
                saveFromOplata_KODS_IN_BANK = ""
            Else
                ' FindStringExact returns -1 when no item matches, so an unknown bank code clears
                ' the selection. The trimmed code is saved either way.
                cmbKODS_IN_BANK.SelectedIndex = cmbKODS_IN_BANK.FindStringExact(Trim(CStr(ds.Tables(0).Rows(0)("KODS_IN_BANK"))))
                saveFromOplata_KODS_IN_BANK = Trim(CStr(ds.Tables(0).Rows(0)("KODS_IN_BANK")))
            End If


            ' For DIRECTION 2, N_PLAT is preferred and N_REFER is the fallback; for 1, the order
            ' is reversed. Example: DIRECTION 2 with N_PLAT of spaces trims to length 0, so
            ' N_REFER is shown, and a null N_REFER gives "" through ToString. Any other DIRECTION
            ' leaves tbN_UVED unchanged.
            If Trim(ds.Tables(0).Rows(0)("DIRECTION").ToString) = "2" Then
                If Not Convert.IsDBNull(ds.Tables(0).Rows(0)("N_PLAT")) Then
                    If ds.Tables(0).Rows(0)("N_PLAT").ToString.Trim.Length > 0 Then
                        tbN_UVED.Text = ds.Tables(0).Rows(0)("N_PLAT").ToString.Trim
                    Else
                        tbN_UVED.Text = ds.Tables(0).Rows(0)("N_REFER").ToString.Trim
                    End If
                Else
                    If Convert.IsDBNull(ds.Tables(0).Rows(0)("N_REFER")) Then
                        tbN_UVED.Text = ""
                    Else
                        tbN_UVED.Text = ds.Tables(0).Rows(0)("N_REFER").ToString.Trim
                    End If
                End If
            ElseIf Trim(ds.Tables(0).Rows(0)("DIRECTION").ToString) = "1" Then
                If Not Convert.IsDBNull(ds.Tables(0).Rows(0)("N_REFER")) Then
                    If ds.Tables(0).Rows(0)("N_REFER").ToString.Trim.Length > 0 Then
                        tbN_UVED.Text = ds.Tables(0).Rows(0)("N_REFER").ToString.Trim
                    Else
                        tbN_UVED.Text = ds.Tables(0).Rows(0)("N_PLAT").ToString.Trim
                    End If
                Else
                    If Convert.IsDBNull(ds.Tables(0).Rows(0)("N_PLAT")) Then
                        tbN_UVED.Text = ""
                    Else
                        tbN_UVED.Text = ds.Tables(0).Rows(0)("N_PLAT").ToString.Trim
                    End If
                End If
            End If

            If Convert.IsDBNull(ds.Tables(0).Rows(0)("D_PLAT")) Then
                tbD_UVED.Text = ""
            Else
                ' Dates are shown as day.month.year, for example 05.03.2021.
                tbD_UVED.Text = Format(ds.Tables(0).Rows(0)("D_PLAT"), "dd.MM.yyyy")
            End If

            If Convert.IsDBNull(ds.Tables(0).Rows(0)("D_REFER")) Then
                tbD_SPR.Text = ""
            Else
                tbD_SPR.Text = Format(ds.Tables(0).Rows(0)("D_REFER"), "dd.MM.yyyy")
            End If

            If Convert.IsDBNull(ds.Tables(0).Rows(0)("DIRECTION")) Then
                cmbDIRECTION.SelectedIndex = -1
            Else
                ' FindString matches by prefix, not the whole text. It picks the first item
                ' starting with the direction code, such as "1".
                cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString(Trim(CStr(ds.Tables(0).Rows(0)("DIRECTION"))))
            End If

            If Convert.IsDBNull(ds.Tables(0).Rows(0)("KODOP")) Then
                cmbKODOP.SelectedIndex = -1
            Else

                cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(ds.Tables(0).Rows(0)("KODOP").ToString.Trim)
                ' Setting Text after SelectedIndex writes the raw code into the combo's text. This
                ' still happens when FindStringExact found no item, as far as the combo's style
                ' allows free text.
                cmbKODOP.Text = Trim(CStr(ds.Tables(0).Rows(0)("KODOP")))
            End If

            If Convert.IsDBNull(ds.Tables(0).Rows(0)("VALP")) Then
                cmbVALP.SelectedIndex = -1
            Else
                cmbVALP.SelectedIndex = cmbVALP.FindStringExact(ds.Tables(0).Rows(0)("VALP").ToString.Trim)
            End If

            If Convert.IsDBNull(ds.Tables(0).Rows(0)("SUMP")) Then
                tbSUMP.Text = ""
            Else
                ' The amount is converted with the current culture's number format.
                tbSUMP.Text = ds.Tables(0).Rows(0)("SUMP").ToString.Trim
            End If

            If Convert.IsDBNull(ds.Tables(0).Rows(0)("PS_ID")) Then
                cmbPS.SelectedIndex = -1
            Else
                'определить номер строки ПС в соответствии с полученным _ID
                For i_ds = 0 To DS_PS.Tables(0).Rows.Count - 1
                    ' The same last-match rule applies here as for banks. An unmatched PS_ID
                    ' leaves cmbPS as it was.
                    If CInt(ds.Tables(0).Rows(0)("PS_ID")) = CInt(DS_PS.Tables(0).Rows(i_ds)("PS_ID")) Then
                        cmbPS.SelectedIndex = i_ds
                    End If
                Next
            End If

            If Convert.IsDBNull(ds.Tables(0).Rows(0)("VALK")) Then
                cmbVALK.SelectedIndex = -1
            Else
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(ds.Tables(0).Rows(0)("VALK").ToString.Trim)
            End If

            If Convert.IsDBNull(ds.Tables(0).Rows(0)("SUMK")) Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = ds.Tables(0).Rows(0)("SUMK").ToString.Trim
            End If

            If Convert.IsDBNull(ds.Tables(0).Rows(0)("KKURS")) Then
                tbKKURS.Text = ""
            Else
                tbKKURS.Text = ds.Tables(0).Rows(0)("KKURS").ToString.Trim
            End If

            'В случае пустого значения поля D_OZHID
            'Ставим просто пустую строку, а не "01.01.1900"
            If Convert.IsDBNull(ds.Tables(0).Rows(0)("D_OZHID")) Then
                tbD_OZHID.Text = ""
            Else
                tbD_OZHID.Text = Format(ds.Tables(0).Rows(0)("D_OZHID"), "dd.MM.yyyy")
                ' The field is only enabled when a date exists. A null date does not disable it.
                tbD_OZHID.Enabled = True
            End If

            ' PRIM is loaded only when the payment has no PS_ID. Otherwise tbPrim keeps its
            ' current text.
            If Convert.IsDBNull(ds.Tables(0).Rows(0)("PS_ID")) Then
                If Convert.IsDBNull(ds.Tables(0).Rows(0)("PRIM")) Then
                    tbPrim.Text = ""
                Else
                    tbPrim.Text = ds.Tables(0).Rows(0)("PRIM").ToString.Trim
                End If
            End If

        Catch ex As Exception
            ' On error the form stays open, with whatever controls were already filled.
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_BY_ID: " & vbCrLf & ex.ToString, Me.Text)
        Finally
            ' Runs on every exit path, including the early Exit Sub after an empty result.
            [GLOBAL].gConString.Close()
        End Try

    End Sub

End Class
End Namespace
