' Loads one payment record through a stored procedure, copies its columns onto the form's
' controls, then sets which dependent combo boxes are enabled. FillFields uses RESIDENT_ID_Saved
' and ID_Saved to identify the record. It picks combo indexes by matching ids against the lookup
' DataSets DS_Banks, DS_PS, DS_SCHET, DS_IN_PARTNER and DS_IN_PART_BANKS, so those must be loaded
' before it runs. Some branches call other routines of the form, such as Read_DOGOVOR,
' Recalc_D_KONTR_SROK and the SetDisFields routines. SetInfoForPS reads state that FillFields
' leaves behind (cmbPS, cmbKODOP, the 117I/138I radio buttons, ChkPRIZ_OUT and the distribution
' total), so its result depends on being called after the fields are filled.
Imports System.Data.SqlClient
Imports System.Drawing.Color
Imports System.Drawing.Printing


Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

#Region " Процедуры для объявления полей Формы "
    ''' <summary>
    ''' Every column follows the same pattern: DBNull clears the control (empty text or
    ''' SelectedIndex -1), otherwise the value is shown. Errors are reported in a message box and
    ''' not raised, so a caller cannot tell a failed load from a successful one.
    ''' </summary>
    Private Sub FillFields()
        Dim DTOplata As New DataSet    ' данные по текущему проекту
        Dim strSQL As String
        Dim adapter As SqlDataAdapter
        Try
            strSQL = "U_OPLATA_SELECT_BY_ID"

            ' Only the procedure name is given as command text. The next line switches the command
            ' type to StoredProcedure, without which the name would be executed as plain SQL text.
            adapter = New SqlDataAdapter(strSQL, GLOBAL.gConString)
            adapter.SelectCommand.CommandType = CommandType.StoredProcedure
            adapter.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            adapter.SelectCommand.Parameters.AddWithValue("@OPL_ID", ID_Saved)
            ' Only Rows(0) of Tables(0) is read below, so any further rows the procedure returns
            ' are ignored.
            adapter.Fill(DTOplata)
            ' With zero rows the form is closed before any field is touched. The
            ' Finally block still runs after Exit Sub.
            If DTOplata.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Платёж не найден. Обновите список Платежей", Me.Text)
                Me.Close()
                Exit Sub
            End If

            '== Блок определения RadioBtn_117I или RadioBtn_138I  ============================
            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("PRIZ_138")) = False Then
                If DTOplata.Tables(0).Rows(0).Item("PRIZ_138").ToString() = "0" Then
                    RadioBtn_117I.Checked = True
                Else
                    RadioBtn_138I.Checked = True
                End If
            End If
            '=================================================================================
            ' в этом блоке поиск реквизита cmbBanks
            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("BANK_ID")) = True Then
                cmbBanks.SelectedIndex = -1
            Else
                ' Linear scan that assumes combo indexes line up one to one with DS_Banks rows.
                ' The loop does not stop at a match, so if BANK_ID is duplicated the last matching
                ' row wins. If no row matches, SelectedIndex keeps its previous value.
                For Ind1 As Integer = 0 To DS_Banks.Tables(0).Rows.Count - 1 Step 1
                    If CType(DS_Banks.Tables(0).Rows(Ind1).Item("BANK_ID"), Integer) = _
                                     CType(DTOplata.Tables(0).Rows(0).Item("BANK_ID"), Integer) Then
                        cmbBanks.SelectedIndex = Ind1
                    End If
                Next
            End If
            '=================================================================================

            '=================================================================================
            '-- Заполнение реквизита NPP (№ п/п в Банке)  --
            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("NPP")) = True Then
                tbNPP.Text = ""
            Else
                tbNPP.Text = DTOplata.Tables(0).Rows(0).Item("NPP").ToString
            End If
            '=================================================================================

            ' -- Заполнение реквизита (чек-бокс) Корректировка  --
            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("KOR")) = True Then
                ' Any non-null KOR value checks the box, including zero or false; only null versus
                ' non-null is tested.
                chkKOR.Checked = False
            Else
                chkKOR.Checked = True
            End If
            '=================================================================================

            ' -- Заполнение реквизита KodOperacii  --
            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("KODOP")) = True Then
                cmbKODOP.SelectedIndex = -1
            Else
                ' Text is assigned rather than an index, so the stored code is shown even when it
                ' is not one of the list items.
                cmbKODOP.Text = DTOplata.Tables(0).Rows(0).Item("KODOP").ToString
            End If
            '=================================================================================

            ' в этом блоке поиск счета cmbPS
            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("PS_ID")) = True Then
                ' Read_DOGOVOR is called only when both DOG_ID and DOG_NPP are present, with False
                ' as its third argument. With either one null, cmbPS simply stays unselected.
                cmbPS.SelectedIndex = -1
                'если NULL, то берем PS_ID из Договора, если PS_ID в Договоре не заполнен, то будет неопределенность в платежных счетах.
                If Not IsDBNull(DTOplata.Tables(0).Rows(0).Item("DOG_ID")) _
                                            And Not IsDBNull(DTOplata.Tables(0).Rows(0).Item("DOG_NPP")) Then
                    'Читаем информацию по Договору
                    Read_DOGOVOR(CType(DTOplata.Tables(0).Rows(0).Item("DOG_ID"), Integer), _
                                 CType(DTOplata.Tables(0).Rows(0).Item("DOG_NPP"), Integer), False)
                End If
            Else
                ' Same index-matching scan as for banks, against DS_PS. With duplicates the last
                ' match wins, and with no match the previous selection stays.
                For Ind1 As Integer = 0 To DS_PS.Tables(0).Rows.Count - 1 Step 1
                    If CType(DTOplata.Tables(0).Rows(0).Item("PS_ID"), Integer) = _
                                    CType(DS_PS.Tables(0).Rows(Ind1).Item("PS_ID"), Integer) Then
                        cmbPS.SelectedIndex = Ind1
                    End If
                Next
            End If
            '=================================================================================

            ' в этом блоке поиск счета cmbNumSchet
            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("SCHET_ID")) = True Then
                cmbNumSchet.SelectedIndex = -1
            Else
                ' Same scan against DS_SCHET. Combo positions are assumed to equal DS_SCHET row
                ' positions.
                For Ind1 As Integer = 0 To DS_SCHET.Tables(0).Rows.Count - 1 Step 1
                    If CType(DS_SCHET.Tables(0).Rows(Ind1).Item("SCHET_ID"), Integer) = _
                                CType(DTOplata.Tables(0).Rows(0).Item("SCHET_ID"), Integer) Then
                        cmbNumSchet.SelectedIndex = Ind1
                    End If
                Next
            End If
            '=================================================================================

            ' -- Заполнение реквизита ()  --
            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("PRIZ_OUT")) = True Then
                ' Like KOR, only nullness is tested, so a stored zero still checks the box.
                ChkPRIZ_OUT.Checked = False
            Else
                ChkPRIZ_OUT.Checked = True
            End If
            '=================================================================================


            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("KODS_IN_BANK")) = True Then
                cmbKODS_IN_BANK.SelectedIndex = -1
            Else
                cmbKODS_IN_BANK.Text = Trim(DTOplata.Tables(0).Rows(0).Item("KODS_IN_BANK"))
                ' The combo is enabled only when a country code exists. On null its Enabled state
                ' is left as it was, and SetInfoForPS may disable it later.
                cmbKODS_IN_BANK.Enabled = True
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("DIRECTION")) = True Then
                cmbDIRECTION.SelectedIndex = -1
            Else
                ' FindString returns the first item that starts with the given text, ignoring
                ' case, or -1. A stored "EX" would therefore select an item "EXPORT ...", and an
                ' unknown value clears the selection.
                cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString(Trim(DTOplata.Tables(0).Rows(0).Item("DIRECTION")))
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("TYPE")) = True Then
                cmbTYPE.SelectedIndex = -1
            Else
                cmbTYPE.SelectedIndex = cmbTYPE.FindString(DTOplata.Tables(0).Rows(0).Item("TYPE").ToString.Trim)
            End If

            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("TYPE_99010")) = True Then
                cmbTYPE_99010.SelectedIndex = -1
            Else
                cmbTYPE_99010.SelectedIndex = cmbTYPE_99010.FindString(DTOplata.Tables(0).Rows(0).Item("TYPE_99010").ToString.Trim)
            End If

            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("VALP")) = True Then
                cmbVALP.SelectedIndex = -1
            Else
                cmbVALP.Text = Trim(DTOplata.Tables(0).Rows(0).Item("VALP"))
            End If
            '=================================================================================


            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("SUMP")) = True Then
                tbSUMP.Text = ""
            Else
                tbSUMP.Text = Trim(DTOplata.Tables(0).Rows(0).Item("SUMP"))
            End If
            '=================================================================================

            ' в этом блоке поиск счета cmbVALK
            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("VALK")) = True Then
                cmbVALK.SelectedIndex = -1
            Else
                ' FindStringExact needs a full match. Text is then set anyway, so the currency
                ' code still appears when no list item matches exactly.
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(DTOplata.Tables(0).Rows(0).Item("VALK")))
                cmbVALK.Text = Trim(DTOplata.Tables(0).Rows(0).Item("VALK"))
            End If

            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("SUMK")) = True Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(DTOplata.Tables(0).Rows(0).Item("SUMK"))
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("KKURS")) = True Then
                tbKKURS.Text = ""
            Else
                tbKKURS.Text = Trim(DTOplata.Tables(0).Rows(0).Item("KKURS"))
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("D_REFER")) = True Then
                tbD_REFER.Text = ""
            Else
                ' The stored date is rendered day-first with dots; for example, 5 March 2013
                ' becomes "05.03.2013". Other routines parse this text back.
                tbD_REFER.Text = Format(DTOplata.Tables(0).Rows(0).Item("D_REFER"), "dd.MM.yyyy")
            End If
            ' This check runs whether or not D_REFER was null. When the reference date is on or
            ' after 01.10.2012, 138I is forced and 117I is locked, overriding whatever PRIZ_138
            ' chose above.
            If (Common.FormatDateForEqual(tbD_REFER.Text.Trim()) >= Common.FormatDateForEqual("01.10.2012")) Then
                Me.RadioBtn_138I.Checked = True
                Me.RadioBtn_117I.Checked = False
                Me.RadioBtn_117I.Enabled = False
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("N_REFER")) = True Then
                tbN_REFER.Text = ""
            Else
                tbN_REFER.Text = Trim(DTOplata.Tables(0).Rows(0).Item("N_REFER"))
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("D_OZHID")) = True Then
                tbD_OZHID.Text = ""
            Else
                tbD_OZHID.Text = Format(DTOplata.Tables(0).Rows(0).Item("D_OZHID"), "dd.MM.yyyy")
                ' The expected-date box is enabled only when a date is stored; a null leaves its
                ' Enabled state unchanged.
                tbD_OZHID.Enabled = True
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("KODS")) = True Then
                cmbCountry.SelectedIndex = -1
            Else
                cmbCountry.Text = Trim(DTOplata.Tables(0).Rows(0).Item("KODS"))
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("PARTNER_ID")) = True Then
                cmbListInPartner.SelectedIndex = -1
                cmbIN_PART_BANKS.SelectedIndex = -1
            Else
                ' The partner combo holds a leading blank item that DS_IN_PARTNER lacks, so row i
                ' maps to index i + 1. For example, dataset row 0 becomes combo item 1.
                For i As Integer = 0 To DS_IN_PARTNER.Tables(0).Rows.Count - 1 Step 1
                    If CType(DS_IN_PARTNER.Tables(0).Rows(i).Item("PARTNER_ID"), Integer) = _
                                      CType(DTOplata.Tables(0).Rows(0).Item("PARTNER_ID"), Integer) Then
                        cmbListInPartner.SelectedIndex = i + 1
                    End If
                Next

                ' The partner bank is searched only when a real partner was selected (index above
                ' the blank at 0). AndAlso skips the index test when IN_PART_BANK_ID is null. The
                ' same +1 offset applies to the bank combo.
                If IsDBNull(DTOplata.Tables(0).Rows(0).Item("IN_PART_BANK_ID")) = False _
                                                    AndAlso cmbListInPartner.SelectedIndex > 0 Then
                    For i As Integer = 0 To DS_IN_PART_BANKS.Tables(0).Rows.Count - 1 Step 1
                        If CType(DS_IN_PART_BANKS.Tables(0).Rows(i).Item("IN_PART_BANK_ID"), Integer) = _
                                            CType(DTOplata.Tables(0).Rows(0).Item("IN_PART_BANK_ID"), Integer) Then
                            cmbIN_PART_BANKS.SelectedIndex = i + 1 ' +1 для пустого значения, которого нет в элементах
                        End If
                    Next
                End If
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("VID_USLUG")) = True Then
                cmbVID_USLUG.SelectedIndex = -1
            Else
                cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindString(Trim(DTOplata.Tables(0).Rows(0).Item("VID_USLUG")))
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("VID_DIRECTION")) = True Then
                cmbVID_DIRECTION.SelectedIndex = -1
            Else
                cmbVID_DIRECTION.SelectedIndex = cmbVID_DIRECTION.FindString(Trim(DTOplata.Tables(0).Rows(0).Item("VID_DIRECTION")))
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("D_VAL")) = True Then
                tbD_VAL.Text = ""
            Else
                ' The value is cast to Date before formatting, giving the same dd.MM.yyyy text as
                ' the other date fields.
                tbD_VAL.Text = Format(CType(DTOplata.Tables(0).Rows(0).Item("D_VAL"), Date), "dd.MM.yyyy")
            End If
            '=================================================================================

            ' в этом блоке поиск счета cmbKOD_VAL
            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("KOD_VAL")) = True Then
                cmbKOD_VAL.SelectedIndex = -1
            Else
                ' An exact, case-insensitive match on the trimmed code; no match leaves the combo
                ' at -1.
                cmbKOD_VAL.SelectedIndex = cmbKOD_VAL.FindStringExact(DTOplata.Tables(0).Rows(0).Item("KOD_VAL").ToString.Trim)
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("SUM_VAL")) = True Then
                tbSUM_VAL.Text = ""
            Else
                tbSUM_VAL.Text = Trim(DTOplata.Tables(0).Rows(0).Item("SUM_VAL"))
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("PRIM_USLUG")) = True Then
                tbPRIM_USL.Text = ""
            Else
                tbPRIM_USL.Text = Trim(DTOplata.Tables(0).Rows(0).Item("PRIM_USLUG"))
            End If
            '=================================================================================
            ' ЭТО ПРИШЛО ИЗ ДОГОВОРА временно ТОЛЬКО ДЛЯ прочитанных реквизитов. ПОТОМ ПОДГРУЗИМ ИЗ Договора ЯЧЕЙКУ В ПЛАТЕЖАХ
            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("N_KONTR")) = True Then
                ' Fills the old contract number box straight from the payment row, without
                ' consulting the contract itself.
                tbN_KONTR_OLD.Text = ""
            Else
                tbN_KONTR_OLD.Text = Trim(DTOplata.Tables(0).Rows(0).Item("N_KONTR"))
            End If
            '=================================================================================

            'ЭТО ПРИШЛО ИЗ Платёжного счёта временно ТОЛЬКО ДЛЯ прочитанных реквизитов. ПОТОМ ПОДГРУЗИМ ИЗ ПС ЯЧЕЙКУ В ПЛАТЕЖАХ
            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("N_PS_OLD")) = True Then
                tbN_PS_OLD.Text = ""
            Else
                tbN_PS_OLD.Text = Trim(DTOplata.Tables(0).Rows(0).Item("N_PS_OLD"))
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("D_PLAT")) = True Then
                tbD_PLAT.Text = ""
            Else
                tbD_PLAT.Text = Format(CType(DTOplata.Tables(0).Rows(0).Item("D_PLAT"), Date), "dd.MM.yyyy")
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("N_PLAT")) = True Then
                tbN_PLAT.Text = ""
            Else
                tbN_PLAT.Text = Trim(DTOplata.Tables(0).Rows(0).Item("N_PLAT"))
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("PRIM")) = True Then
                tbPRIM.Text = ""
            Else
                tbPRIM.Text = Trim(DTOplata.Tables(0).Rows(0).Item("PRIM"))
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("PRIM_BANK")) = True Then
                tbPRIM_BANK.Text = ""
            Else
                tbPRIM_BANK.Text = DTOplata.Tables(0).Rows(0).Item("PRIM_BANK").ToString.Trim
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("SUMK_RASP_ALL")) = False Then
                ' The distribution group is shown only for a positive total. It copies tbSUMK and
                ' cmbVALK, which must therefore already be filled above, so this block has to stay
                ' after them. cmbNameVALK is not set in this routine, so its current text is
                ' whatever it already held.
                If CType(DTOplata.Tables(0).Rows(0).Item("SUMK_RASP_ALL"), Double) > 0 Then
                    GBoxRaspred.Visible = True
                    GBoxRaspred.Enabled = True
                    TxtRasp_SUMK.Text = tbSUMK.Text
                    TxtRasp_VALK.Text = cmbVALK.Text
                    TxtRasp_NameVALK.Text = cmbNameVALK.Text

                    TxtRasp_SUMK_Raspred_All.Text = Trim(DTOplata.Tables(0).Rows(0).Item("SUMK_RASP_ALL"))
                    ' The raw value is placed first and then reformatted in place by
                    ' FormatInputSum; the same two steps repeat for each distribution amount
                    ' below.
                    Call Common.FormatInputSum(TxtRasp_SUMK_Raspred_All)

                    If IsDBNull(DTOplata.Tables(0).Rows(0).Item("SUMK_RASP_VOZV")) = True Then
                        TxtRasp_SUMK_Raspred_Vozvrat.Text = ""
                    Else
                        TxtRasp_SUMK_Raspred_Vozvrat.Text = Trim(DTOplata.Tables(0).Rows(0).Item("SUMK_RASP_VOZV"))
                        Common.FormatInputSum(TxtRasp_SUMK_Raspred_Vozvrat)
                        ' The return-related fields are adjusted only when a return amount is
                        ' stored. With a null amount, the box is cleared and those fields keep
                        ' their state.
                        Call SetDisFieldsForRaspredVozv()
                    End If

                    If IsDBNull(DTOplata.Tables(0).Rows(0).Item("SUMK_RASP_PD")) = True Then
                        TxtRasp_SUMK_Raspred_PD.Text = ""
                    Else
                        TxtRasp_SUMK_Raspred_PD.Text = Trim(DTOplata.Tables(0).Rows(0).Item("SUMK_RASP_PD"))
                        Common.FormatInputSum(TxtRasp_SUMK_Raspred_PD)
                        ' Same as for returns: SetDisFieldsForRaspredPD runs only when a PD amount
                        ' exists.
                        Call SetDisFieldsForRaspredPD()
                    End If

                    If IsDBNull(DTOplata.Tables(0).Rows(0).Item("SUMK_OSTATOK")) = True Then
                        TxtRasp_SUMK_Ostatok.Text = ""
                    Else
                        TxtRasp_SUMK_Ostatok.Text = Trim(DTOplata.Tables(0).Rows(0).Item("SUMK_OSTATOK"))
                        Common.FormatInputSum(TxtRasp_SUMK_Ostatok)
                    End If

                End If
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("KONTR_SROK")) = True Then
                cmbKONTR_SROK.Text = ""
            Else
                cmbKONTR_SROK.Text = Trim(DTOplata.Tables(0).Rows(0).Item("KONTR_SROK"))
                ' The dependent date is recalculated only after the term text is set, and only for
                ' a non-null term. On null, the text is cleared but nothing is recalculated.
                Recalc_D_KONTR_SROK()
            End If
            '=================================================================================

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("NPP_BANK")) = True Then
                LblBankInfo.Text = ""
            Else
                ' The bank's sequence number is shown in a label, with a prefix, rather than in an
                ' editable field.
                LblBankInfo.Text = "В Банке: № п/п платежа " & DTOplata.Tables(0).Rows(0).Item("NPP_BANK").ToString
            End If

            If IsDBNull(DTOplata.Tables(0).Rows(0).Item("NPP_VBK")) = True Then
                LblNPP_VBK.Text = ""
            Else
                LblNPP_VBK.Text = "В Банке: уникальный № п/п в ВБК - " & DTOplata.Tables(0).Rows(0).Item("NPP_VBK").ToString
            End If

        Catch SqlExcp As Exception
            ' Any exception is caught here, not only SQL errors. The message includes the full
            ' ToString text of the exception, including its stack trace.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_BY_ID: " & vbCrLf & SqlExcp.ToString, Me.Text)
        Finally
            ' The Finally block closes the shared connection object on every path, including the
            ' early Exit Sub for a missing payment.
            GLOBAL.gConString.Close()
        End Try
        '================================================================================================================


    End Sub
#End Region

    ''' <summary>
    ''' Each control is cleared (SelectedIndex -1) before it is disabled, so a disabled combo never
    ''' keeps a stale value that could be read back later.
    ''' </summary>
    Private Sub SetInfoForPS()
        ' When both the account and the contract type are blank, the type combos are disabled. The
        ' country-in-bank pair is cleared only under 117I; under 138I it is left untouched.
        If cmbPS.Text.Trim.Length = 0 And tbVID_KONTR.Text.Trim.Length = 0 Then
            cmbTYPE.SelectedIndex = -1
            cmbTYPE.Enabled = False
            cmbTYPE_99010.SelectedIndex = -1
            cmbTYPE_99010.Enabled = False
            If RadioBtn_117I.Checked = True Then
                cmbKODS_IN_BANK.SelectedIndex = -1
                cmbKODS_IN_BANK.Enabled = False
                cmbNameCountry_IN_BANK.SelectedIndex = -1
                cmbNameCountry_IN_BANK.Enabled = False
            End If
        Else
            ' cmbTYPE is editable only for operation codes 35010 and 35020. It is locked again
            ' when a positive total distribution exists, so the type cannot change once amounts
            ' are distributed.
            If cmbKODOP.Text.Trim = "35010" Or cmbKODOP.Text.Trim = "35020" Then
                Me.cmbTYPE.Enabled = True
                If TxtRasp_SUMK_Raspred_All.Text.Trim.Length > 0 Then
                    If CDbl(TxtRasp_SUMK_Raspred_All.Text.Trim) > 0 Then
                        Me.cmbTYPE.Enabled = False
                    End If
                End If
            Else
                cmbTYPE.SelectedIndex = -1
                cmbTYPE.Enabled = False
            End If
            '---------------------------------------------------
            If (cmbKODOP.Text.Trim = "99010") And (cmbPS.Text.Length = 22 And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6") Or (tbVID_KONTR.Text.Trim.Length > 0 And (Mid(tbVID_KONTR.Text.Trim, 1, 1) = "5" Or Mid(tbVID_KONTR.Text.Trim, 1, 1) = "6"))) Then
                Me.cmbTYPE_99010.Enabled = True
            Else
                cmbTYPE_99010.SelectedIndex = -1
                cmbTYPE_99010.Enabled = False
            End If
            '--------------------------------------------------
            If RadioBtn_117I.Checked = True Then
                ' Under 117I, the country-in-bank pair is enabled only when PRIZ_OUT is checked
                ' and the account's 20th character is 5 or 6. Unlike the 99010 test, no length of
                ' 22 is required; Mid returns an empty string for shorter text, so the test then
                ' fails. Under 138I the pair is left as is.
                If ChkPRIZ_OUT.Checked = True And (Mid(cmbPS.Text, 20, 1) = "5" Or Mid(cmbPS.Text, 20, 1) = "6") Then
                    cmbKODS_IN_BANK.Enabled = True
                    cmbNameCountry_IN_BANK.Enabled = True
                Else
                    cmbKODS_IN_BANK.SelectedIndex = -1
                    ' The text is cleared as well as the index, because FillFields assigns
                    ' cmbKODS_IN_BANK.Text directly. Resetting only the index could leave that
                    ' text visible.
                    cmbKODS_IN_BANK.Text = ""
                    cmbKODS_IN_BANK.Enabled = False
                    cmbNameCountry_IN_BANK.SelectedIndex = -1
                    cmbNameCountry_IN_BANK.Enabled = False
                End If
            End If
        End If
    End Sub


End Class


End Namespace
