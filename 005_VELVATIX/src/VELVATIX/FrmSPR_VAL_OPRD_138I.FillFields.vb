' Loads one currency operation from the database into the form's controls, and turns the edited
' controls back into parameter strings for saving. FillFields runs the stored procedure for the
' record identified by RESIDENT_ID_Saved and VO_ID_Saved, then copies each column of its first row
' into a text box, check box or combo. Stored IDs are turned into combo positions by searching the
' lookup datasets DS_Banks, DS_SCHET, DS_PS, DS_UpolnomBID and DS_UpolnomRID, so those datasets
' and their combos must be loaded first. The Add button calls Add or Edit depending on two mode
' flags. MakeSomeParameters stores values such as the literal text NULL or '*' in form-level
' fields, ready to be placed into SQL text.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmSPR_VAL_OPRD_138I

    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------------------------
    '#########################################################################################
    '################### Л  О  К  А  Л  Ь  Н  Ы  В      М  Е  Т  О  Д  Ы ####################
    '#########################################################################################

    '----------------------------------------'
    '               FILL MODE                '    
    '----------------------------------------'

#Region "------------- FillFields ----------------------      --------------"

    ''' <summary>
    ''' Every column follows the same rule: a DBNull clears the control (empty text, index -1 or
    ''' unchecked), and any other value is shown. Dates are formatted as day.month.year, and
    ''' D_UNLOAD also gets hours and minutes. The method can end in three ways: early when no row is
    ''' found, early when the row has no bank certificate, or at the final Return. The connection is
    ''' closed in Finally on every path.
    ''' </summary>
    Private Sub FillFields()

        Dim sqlCommand As String
        Dim sqlCmd As SqlClient.SqlDataAdapter
        Dim DSFILL As New DataSet


        Try

            ' The values are not pasted into the text. The @-markers on the right of each
            ' assignment are bound by the AddWithValue calls below, and the procedure's own
            ' parameters are named on the left.
            sqlCommand = "EXECUTE U_SPR_VAL_OPR_SELECT_BY_NPP  " & _
                        " @RESIDENT_ID = @RESIDENT_ID" & _
                        ", @VO_ID       = @VO_ID"

            ' The adapter uses the shared connection from [GLOBAL]. Fill opens it when it is
            ' closed, and the Finally block below closes it again.
            sqlCmd = New SqlClient.SqlDataAdapter(sqlCommand, [GLOBAL].gConString)
            sqlCmd.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            sqlCmd.SelectCommand.Parameters.AddWithValue("@VO_ID", VO_ID_Saved)
            ' Fill puts the procedure's first result set into Tables(0). Everything below reads
            ' only Rows(0), so any further rows are ignored.
            sqlCmd.Fill(DSFILL)

            ' No matching row means the list the user picked from is out of date, so the form is
            ' closed instead of showing empty fields. The Finally block still runs
            ' after this Return.
            If DSFILL.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Валютная операция не найдена. Обновите список Справок о валютных операциях.", Me.Text)
                Me.Close()
                Return
            End If

            '------------------------------------------------------------'
            '                    Основание                              '
            '------------------------------------------------------------'

            '   2    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("SPR_ID")) Then
                tbNumberSpravki.Text = ""
            Else
                ' VB's Trim converts the column value to a string before trimming, so a numeric ID
                ' is shown as text.
                tbNumberSpravki.Text = Trim(DSFILL.Tables(0).Rows(0).Item("SPR_ID"))
            End If

            '   3    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("D_PRED")) Then
                tbD_PRED.Text = ""
            Else
                tbD_PRED.Text = Format(DSFILL.Tables(0).Rows(0).Item("D_PRED"), "dd.MM.yyyy")
            End If

            '   4    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("D_PRED_BANK")) Then
                tbD_PRED_BANK.Text = ""
            Else
                tbD_PRED_BANK.Text = Format(DSFILL.Tables(0).Rows(0).Item("D_PRED_BANK"), "dd.MM.yyyy")
            End If

            '    - - - - - - - - - - - - - - - - -
            '        5    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("D_ACCEPT")) Then
                tbD_ACCEPT.Text = ""
            Else
                tbD_ACCEPT.Text = Format(DSFILL.Tables(0).Rows(0).Item("D_ACCEPT"), "dd.MM.yyyy")
            End If

            '    - - - - - - - - - - - - - - - - -
            '        6    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("KOR")) Then
                ' Only null-ness counts: any non-null KOR value, whatever its content, checks the
                ' box.
                chkKOR.Checked = False
            Else
                chkKOR.Checked = True
            End If

            ' The correction-date box is editable only when the correction flag is set, so it has
            ' to follow the assignment above.
            tbD_IZM_FOR_KOR.Enabled = chkKOR.Checked

            '   7    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("BANK_ID")) Then
                cmbBanks.SelectedIndex = -1
            Else
                Dim Jj As Integer
                Jj = 0
                Do
                    ' A row index in DS_Banks is used as the combo index, so cmbBanks must list
                    ' the banks in the same order as DS_Banks.Tables(0). If no row matches, the
                    ' combo keeps whatever selection it had before.
                    If DS_Banks.Tables(0).Rows(Jj).Item("BANK_ID") = DSFILL.Tables(0).Rows(0).Item("BANK_ID") Then
                        cmbBanks.SelectedIndex = Jj
                        Exit Do
                    End If
                    Jj = Jj + 1
                Loop While Jj <= DS_Banks.Tables(0).Rows.Count - 1
            End If

            '   17   +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("D_UNLOAD")) Then
                tbD_UnLoad.Text = ""
                ' The button that clears the unload date is enabled only when a date is actually
                ' stored.
                BtnClrD_UnLoad.Enabled = False
            Else
                tbD_UnLoad.Text = Format(DSFILL.Tables(0).Rows(0).Item("D_UNLOAD"), "dd.MM.yyyy HH:mm")
                BtnClrD_UnLoad.Enabled = True
            End If


            '   7.2   +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("FLAG_READY_TO_BANK")) Then
                ' Like KOR, any non-null FLAG_READY_TO_BANK value checks the box.
                ' MakeSomeParameters writes '*' back when the box is checked.
                ChbFlagReadyToBank.Checked = False
            Else
                ChbFlagReadyToBank.Checked = True
            End If


            '   7.11   +++++++++++++
            SetFlagReadyToBank()


            '   7.1   +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("SCHET_ID")) Then
                cmbNumSchet.SelectedIndex = -1
            Else

                Dim Jj As Integer
                Jj = 0
                Do
                    ' Same positional lookup as for banks: cmbNumSchet's items must follow the row
                    ' order of DS_SCHET.Tables(0), because MakeSomeParameters later reads DS_SCHET
                    ' at the selected index.
                    If DS_SCHET.Tables(0).Rows(Jj).Item("SCHET_ID") = DSFILL.Tables(0).Rows(0).Item("SCHET_ID") Then
                        cmbNumSchet.SelectedIndex = Jj
                        Exit Do
                    End If
                    Jj = Jj + 1
                Loop While Jj <= DS_SCHET.Tables(0).Rows.Count - 1

            End If

            '   7.1   +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("KODS_IN_BANK")) Then
                cmbKODS_IN_BANK.SelectedIndex = -1
            Else
                ' FindStringExact ignores case and returns -1 when no item matches the trimmed
                ' value, so an unknown code leaves the combo with no selection instead of raising
                ' an error.
                cmbKODS_IN_BANK.SelectedIndex = _
                 cmbKODS_IN_BANK.FindStringExact(Trim(DSFILL.Tables(0).Rows(0).Item("KODS_IN_BANK")))
            End If

            '   7.2   +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("NPP")) Then
                tbNPP.Text = ""
            Else
                ' NPP is trimmed and shown as text. An empty box means the row has no line number.
                tbNPP.Text = CStr(Trim(DSFILL.Tables(0).Rows(0).Item("NPP")))
            End If


            '    - - - - - - - - - - - - - - - - -
            '        8&9    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("N_UVED")) Then
                tbN_UVED.Text = ""
            Else
                tbN_UVED.Text = Trim(DSFILL.Tables(0).Rows(0).Item("N_UVED"))
            End If


            '    - - - - - - - - - - - - - - - - -
            '        10    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("D_UVED")) Then
                tbD_UVED.Text = ""
            Else
                tbD_UVED.Text = Format(DSFILL.Tables(0).Rows(0).Item("D_UVED"), "dd.MM.yyyy")
            End If

            '    - - - - - - - - - - - - - - - - -
            '      11    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("D_SPR_DR_BANK")) Then
                tbD_SPR_DR_BANK.Text = ""
            Else
                tbD_SPR_DR_BANK.Text = Format(DSFILL.Tables(0).Rows(0).Item("D_SPR_DR_BANK"), "dd.MM.yyyy")
            End If

            '------------------------------------------------------------'
            '                    Сведения об операции                   '
            '------------------------------------------------------------'

            '   1    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("D_SPR")) Then
                tbD_SPR.Text = ""
            Else
                tbD_SPR.Text = Format(DSFILL.Tables(0).Rows(0).Item("D_SPR"), "dd.MM.yyyy")
            End If

            '   1    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("D_IZM_FOR_KOR")) Then
                tbD_IZM_FOR_KOR.Text = ""
            Else
                tbD_IZM_FOR_KOR.Text = Format(DSFILL.Tables(0).Rows(0).Item("D_IZM_FOR_KOR"), "dd.MM.yyyy")
            End If


            '   2    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("DIRECTION")) Then
                cmbDIRECTION.SelectedIndex = -1
            Else
                ' FindString matches by prefix, not exactly. A stored one-character direction
                ' selects the first item whose text starts with that character, which mirrors
                ' MakeSomeParameters taking the first character of the combo text.
                cmbDIRECTION.SelectedIndex = _
               cmbDIRECTION.FindString(Trim(DSFILL.Tables(0).Rows(0).Item("DIRECTION")))
            End If


            '   3    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("KODOP")) Then
                cmbKODOP.SelectedIndex = -1
            Else
                cmbKODOP.SelectedIndex = _
                 cmbKODOP.FindStringExact(Trim(DSFILL.Tables(0).Rows(0).Item("KODOP")))
                ' After the exact search, the code is also written into the combo's Text. Where
                ' the combo's style allows free text, the stored KODOP stays visible even when the
                ' search found no item.
                cmbKODOP.Text = CStr(Trim(DSFILL.Tables(0).Rows(0).Item("KODOP")))


            End If

            '   4 и 5 -  2  +++++++++++++++ ОДИН — признак и валюта

            '   4    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("VALP")) Then
                cmbVALP.SelectedIndex = -1
            Else
                cmbVALP.SelectedIndex = _
                 cmbVALP.FindStringExact(Trim(DSFILL.Tables(0).Rows(0).Item("VALP")))
            End If


            '   5    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("SUMP")) Then
                tbSUMP.Text = ""
            Else
                tbSUMP.Text = Trim(DSFILL.Tables(0).Rows(0).Item("SUMP"))
            End If

            '   5.1    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("PS_ID")) Then
                cmbPS.SelectedIndex = -1
            Else
                Dim Jj As Integer
                Jj = 0
                Do
                    ' The comparison is late-bound on two Object values. cmbPS positions must
                    ' follow DS_PS.Tables(0) row order, since MakeSomeParameters reads DS_PS at
                    ' cmbPS.SelectedIndex.
                    If DSFILL.Tables(0).Rows(0).Item("PS_ID") = DS_PS.Tables(0).Rows(Jj).Item("PS_ID") Then
                        cmbPS.SelectedIndex = Jj
                        Exit Do
                    End If
                    Jj = Jj + 1
                Loop While Jj <= DS_PS.Tables(0).Rows.Count - 1

            End If

            '   6    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("N_DOG")) Then
                tbN_DOG.Text = ""
            Else
                tbN_DOG.Text = Trim(DSFILL.Tables(0).Rows(0).Item("N_DOG"))
            End If


            '   7    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("D_DOG")) Then
                tbD_DOG.Text = ""
            Else
                tbD_DOG.Text = Format(DSFILL.Tables(0).Rows(0).Item("D_DOG"), "dd.MM.yyyy")
            End If

            '   8 и  9 - 2  +++++++++++++++

            '   8    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("VALK")) Then
                cmbVALK.SelectedIndex = -1
            Else
                cmbVALK.SelectedIndex = _
                 cmbVALK.FindStringExact(Trim(DSFILL.Tables(0).Rows(0).Item("VALK")))
            End If

            '   9    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("SUMK")) Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(DSFILL.Tables(0).Rows(0).Item("SUMK"))
            End If

            '   10   +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("KKURS")) Then
                tbKKURS.Text = ""
            Else
                tbKKURS.Text = Trim(DSFILL.Tables(0).Rows(0).Item("KKURS"))
            End If

            '   12     +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("D_OZHID")) Then
                tbD_OZHID.Text = ""
            Else
                tbD_OZHID.Text = Format(DSFILL.Tables(0).Rows(0).Item("D_OZHID"), "dd.MM.yyyy")
                ' The expected date box is enabled here only when a date exists. When the column
                ' is null, its Enabled state is not changed and keeps whatever the form set
                ' earlier.
                tbD_OZHID.Enabled = True
            End If

            '   12     +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("PRIM")) Then
                tbPrim.Text = ""
            Else
                ' PRIM is converted with ToString before trimming, so the remark is shown without
                ' leading or trailing spaces.
                tbPrim.Text = DSFILL.Tables(0).Rows(0).Item("PRIM").ToString.Trim
            End If

            '    - - - - - - - - - - - - - - - - -

            '    СВЕДЕНИЯ О ДОВЕРЕННЫХ ЛИЦАХ --       

            '   3    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("UPOLNOMB_ID")) Then
                cmbFIOUpolnomB.SelectedIndex = -1
            Else
                Dim Jj As Integer
                Jj = 0
                Do
                    If Not Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("UPOLNOMB_ID")) Then

                        ' Bank-side authorised persons are matched on DS_UpolnomBID's UPOLNOMB_ID
                        ' column, and the row index becomes the cmbFIOUpolnomB index.
                        If DSFILL.Tables(0).Rows(0).Item("UPOLNOMB_ID") = _
                           DS_UpolnomBID.Tables(0).Rows(Jj).Item("UPOLNOMB_ID") Then
                            cmbFIOUpolnomB.SelectedIndex = Jj

                            Exit Do
                        End If

                    End If
                    Jj = Jj + 1
                Loop While Jj <= DS_UpolnomBID.Tables(0).Rows.Count - 1


            End If

            '   4    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("UPOLNOMR_ID1")) Then
                cmbFIOUpolnomR1.SelectedIndex = -1
            Else
                ' намерный поиск в DS_UpolnomRID --  ' UPOLNOMR_ID1 - код уполномора от резидента

                Dim Jj As Integer
                Jj = 0
                Do
                    If Not Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("UPOLNOMR_ID1")) Then

                        ' The first resident-side person is looked up by the UPOLNOMR_ID column of
                        ' DS_UpolnomRID. The second person below uses the same dataset, so both
                        ' combos must list its rows in the same order.
                        If DSFILL.Tables(0).Rows(0).Item("UPOLNOMR_ID1") = _
                           DS_UpolnomRID.Tables(0).Rows(Jj).Item("UPOLNOMR_ID") Then

                            cmbFIOUpolnomR1.SelectedIndex = Jj


                            Exit Do
                        End If

                    End If
                    Jj = Jj + 1
                Loop While Jj <= DS_UpolnomRID.Tables(0).Rows.Count - 1


            End If

            '   5    +++++++++++++
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("UPOLNOMR_ID2")) Then
                cmbFIOUpolnomR2.SelectedIndex = -1
            Else
                ' намерный поиск в DS_UpolnomRID --  ' UPOLNOMR_ID2 - код уполномора от резидента

                Dim Jj As Integer
                Jj = 0
                Do
                    If Not Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("UPOLNOMR_ID2")) Then

                        ' Same search as for UPOLNOMR_ID1, but the result goes to cmbFIOUpolnomR2.
                        ' The two resident persons are resolved independently, so they may point
                        ' to the same row.
                        If DSFILL.Tables(0).Rows(0).Item("UPOLNOMR_ID2") = _
                           DS_UpolnomRID.Tables(0).Rows(Jj).Item("UPOLNOMR_ID") Then

                            cmbFIOUpolnomR2.SelectedIndex = Jj


                            Exit Do
                        End If

                    End If
                    Jj = Jj + 1
                Loop While Jj <= DS_UpolnomRID.Tables(0).Rows.Count - 1


            End If
            '--------------------------------------------------------------------'
            '                  Данные в банк
            '--------------------------------------------------------------------'

            '   Присвоена ли справке и строке в ней запись в Банке --  
            If Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("SPR_ID_BANK")) Then
                ' A record not yet registered in the bank gets an empty label. The early Return
                ' skips the line-number part, and Finally still closes the connection.
                LblBankInfo.Text = ""
                Return
            End If

            ' A certificate number of 15 and NPP_BANK of 3 would produce "В Банке: справка № 15
            ' строка № 3". Without NPP_BANK, only the certificate part is shown.
            LblBankInfo.Text = "В Банке: справка № " + DSFILL.Tables(0).Rows(0).Item("SPR_ID_BANK").ToString()

            If Not Convert.IsDBNull(DSFILL.Tables(0).Rows(0).Item("NPP_BANK")) Then
                LblBankInfo.Text = LblBankInfo.Text + " строка № " + DSFILL.Tables(0).Rows(0).Item("NPP_BANK").ToString()
            End If

            Return

        Catch ex As Exception
            ' On any failure the full exception text, including its stack trace, is shown. The
            ' form stays open with whatever fields were already filled.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_VAL_OPR_SELECT_BY_NPP: " & vbCrLf & ex.ToString, Me.Text)
        Finally
            ' This runs after every path through the Try, including the two early Returns and the
            ' error handler.
            [GLOBAL].gConString.Close()

        End Try


    End Sub

#End Region

    '----------------------------------------'
    '               CMD ADD                  '    
    '----------------------------------------'

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' Either flag selects adding, whether of a certificate or of an operation. Only when both
        ' are False is the loaded record edited.
        If (Priz_ADD_Spr Or Priz_ADD_Opr) Then
            Add()
        Else
            Edit()
        End If

    End Sub

    ''' <summary>
    ''' Prepares form-level values used when saving. Optional IDs are held as strings, either the
    ''' literal text NULL or the trimmed ID, and the ready flag is held as a quoted SQL literal. It
    ''' reads the same lookup datasets as FillFields, so they must still be in the state the combos
    ''' were filled from.
    ''' </summary>
    Private Sub MakeSomeParameters()

        '-------------------------------------------------------------------------'
        '                            Основание                                     '
        '-------------------------------------------------------------------------'

        SCHET_ID = "NULL"

        If cmbNumSchet.SelectedIndex >= 0 Then
            ' The account ID is taken from the DS_SCHET row at the combo position, which is the
            ' reverse of the positional search in FillFields.
            SCHET_ID = DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex).Item("SCHET_ID").ToString.Trim
        End If

        '--------------------------------------------------------------------------'
        '                    Сведения об операции                                   '
        '--------------------------------------------------------------------------'

        DIRECTION = Mid(cmbDIRECTION.Text.Trim, 1, 1)


        ' PS_ID becomes the literal NULL when the combo text is blank. Otherwise it is read from
        ' the DS_PS row at the selected index.
        If cmbPS.Text.Trim.Length = 0 Then
            PS_ID = "NULL"
        Else
            PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID").ToString.Trim
        End If

        ' Both sides are upper-cased, so the parent form name is compared without regard to case.
        ' Only when opened from FrmOplata to add an operation to an existing certificate is the
        ' number taken from the certificate combo.
        If (Parent_Form.ToUpper = "FrmOplata".ToUpper And Priz_ADD_Spr = False And Priz_ADD_Opr = True) Then
            ' если нет из оприхода - то номер спарвки рассиируем
            NumberSpravki = cmbNumberSpravki.Text.Trim
            'Спавку заполняем из Оплаты
        Else
            ' In every other mode the certificate number comes from the text box that FillFields
            ' fills from SPR_ID.
            NumberSpravki = tbNumberSpravki.Text.Trim
        End If


        '   11    
        If Not ChbFlagReadyToBank.Checked Then
            ' The value is raw SQL text, not a .NET null. An unchecked box sends NULL, and a
            ' checked one sends the quoted string '*'.
            FLAG_READY_TO_BANK = "NULL"
        Else
            FLAG_READY_TO_BANK = "'*'"
        End If

    End Sub

#Region " Windows Form Designer generated code "

#End Region

End Class
End Namespace
