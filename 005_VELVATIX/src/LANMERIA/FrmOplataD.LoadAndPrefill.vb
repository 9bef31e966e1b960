' Sets up a payment entry form in one of two modes. It first loads the reference combo boxes
' (banks, operation codes, currencies, countries, service kinds, directions). A new payment gets
' the next free number and is then prefilled from one of three sources: a currency-operation
' record, a rouble-receipt record, or the main form's default PS and bank. In correction mode the
' existing record is loaded instead. Prefilling selects combo items by row index in DS_Banks,
' DS_PS and DS_SCHET, so those datasets must list rows in the same order as the combo items.
' Changing the PS reloads operation codes and contract currencies based on the 20th character of
' its 22-character text.
Imports System.Data.SqlClient
Namespace LANMERIA
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The combo lists are filled before any prefill runs, because the prefill routines pick items
    ''' by index or by text in those lists. If they ran on empty combos they would find nothing to
    ''' select.
    ''' </summary>
    Private Sub FrmOplataD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim BANK_ID, PS_ID, i As Integer
        Dim vRet As Integer

        TabPageNull.Dispose()
        ' With no resident selected the rest of setup is skipped, but the form stays open with its
        ' lists unfilled.
        If RESIDENT_ID_Saved <= 0 Then
            MsgError("Не выбран Участник ВЭД.", Me.Text)
            Exit Sub
        End If
        'Добавлять проводки таблицы U_ OPERAC_DETAIL  могут только роли ADMIN и ECONOM
        If gUserRole = "AUDIT" Then
            BtnAdd.Enabled = False
        End If

        GBoxRaspred.Visible = False
        GBoxRaspred.Enabled = False

        ' Parent_Form holds the owner form's name. Further down it decides where a new payment is
        ' prefilled from, and an empty name means the defaults come from FrmMain.
        If Not IsNothing(Me.Owner) Then
            Parent_Form = Me.Owner.Name
        Else
            Parent_Form = ""
        End If

        cmbBanks.Items.Clear()
        vRet = Read_Banks_DS(cmbBanks, DS_Banks)
        If vRet = 0 Then
            cmbBanks.SelectedIndex = -1
        End If

        cmbKODOP.Items.Clear()
        vRet = Read_VIDOP_DS(cmbKODOP, DS_KODOP)
        If vRet = 0 Then
            cmbKODOP.SelectedIndex = -1
        End If
        ' The tuning button stays disabled until cmbPS_SelectedIndexChanged sees a valid PS.
        btnTuningKODOP.Enabled = False

        cmbVALP.Items.Clear()             'Грузим с VALNAME
        cmbNameVALP.Items.Clear()         'Грузим с NAMEVALNAME
        vRet = VALWRead_For_2(cmbVALP, cmbNameVALP)
        If vRet = 0 Then
            cmbVALP.SelectedIndex = -1
            cmbNameVALP.SelectedIndex = -1
        End If

        cmbVALK.Items.Clear()             'Грузим с VALNAME
        cmbNameVALK.Items.Clear()         'Грузим с NAMEVALNAME
        vRet = VALWRead_For_2(cmbVALK, cmbNameVALK)
        If vRet = 0 Then
            cmbVALK.SelectedIndex = -1
            cmbNameVALK.SelectedIndex = -1
        End If

        'Заполнение вкладки Партнеры
        FillTabIn_Partner()

        'Грузим   в {cmbNameCountry, cmbCountry}
        'country - код страны (справочное поле)
        cmbCountry.Items.Clear()
        CmbNameCountry.Items.Clear()
        vRet = CountryRead(CmbNameCountry, cmbCountry)
        If vRet = 0 Then
            cmbCountry.SelectedIndex = -1
            CmbNameCountry.SelectedIndex = -1
        End If
        'Заполнение списка стран
        For i = 0 To cmbCountry.Items.Count - 1
            ' Copies the country pair item by item into the in-bank pair. CmbNameCountry is
            ' indexed by cmbCountry's count, so both lists must have the same length and order.
            cmbKODS_IN_BANK.Items.Add(cmbCountry.Items(i))
            cmbNameCountry_IN_BANK.Items.Add(CmbNameCountry.Items(i))
        Next

        'значения combo загружаются в соответствии со структурой таблицы U_KVARTAL_OPER
        cmbTYPE.Items.Clear()
        ' Each item starts with its numeric code, so the code can be read back from the leading
        ' digit of the selected text.
        cmbTYPE.Items.Add("1 - ЭКСПОРТ")
        cmbTYPE.Items.Add("2 - ИМПОРТ")
        cmbTYPE.Items.Add("3 - УСЛУГИ РЕЗИДЕНТА")
        cmbTYPE.Items.Add("4 - УСЛУГИ НЕРЕЗИДЕНТА")
        cmbTYPE.SelectedIndex = -1
        cmbTYPE.Enabled = False

        cmbTYPE_99010.Items.Clear()
        cmbTYPE_99010.Items.Add("1 - ОСНОВНОЙ ДОЛГ")
        cmbTYPE_99010.Items.Add("2 - ПРОЦЕНТНЫЕ ПЛАТЕЖИ")
        cmbTYPE_99010.SelectedIndex = -1
        cmbTYPE_99010.Enabled = False

        cmbVID_USLUG.Items.Clear()
        vRet = Read_VID_USLUG_DS(cmbVID_USLUG, DS_VID_USLUG)
        If vRet = 0 Then
            cmbVID_USLUG.SelectedIndex = -1
        End If

        cmbVID_DIRECTION.Items.Clear()
        ' The blank first item gives the user an empty choice and moves every item loaded by
        ' Read_VID_DIRECTION down by one index.
        cmbVID_DIRECTION.Items.Add("")
        vRet = Read_VID_DIRECTION(cmbVID_DIRECTION, DS_VID_DIRECTION)
        If vRet = 0 Then
            cmbVID_DIRECTION.SelectedIndex = -1
        End If

        cmbKOD_VAL.Items.Clear()
        cmbNameKOD_VAL.Items.Clear()
        vRet = VALWRead_For_2(cmbKOD_VAL, cmbNameKOD_VAL)
        If vRet = 0 Then
            cmbKOD_VAL.SelectedIndex = -1
            cmbNameKOD_VAL.SelectedIndex = -1
        End If
        '===================================================
        If Priz_ADD Then  ' ОПЕРАЦИЯ ДОБАВЛЕНИЯ
            Me.Text = "Добавление Платежа"
            BtnAdd.Text = "Добавить"
            Try
                ' A non-positive result or an exception leaves the number blank for the user to
                ' type.
                vRet = NextFreeOplataNPP()
                If vRet > 0 Then
                    tbNPP.Text = vRet
                Else
                    tbNPP.Text = ""
                End If
            Catch ex As Exception
                tbNPP.Text = ""
            End Try

            ' Both sides are upper-cased, so the owner name matches regardless of case. At most
            ' one of the three branches applies to a given owner name.
            If Parent_Form.ToUpper = "FrmSPR_VAL_OPR".ToUpper Then FillFromSPR_VAL_OPR()
            If Parent_Form.ToUpper = "FrmSPR_RUB".ToUpper Then FillFromSPR_RUB()
            If Parent_Form.Trim.Length = 0 Then
                'значения PS и BANK по умолчанию
                If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                    ' Looks up the default bank for the PS shown on the main form and selects the
                    ' DS_Banks row with that BANK_ID. The loop does not stop at a match, so if the
                    ' ID appeared twice the last match would win. If there is no match, the
                    ' cleared selection from load is kept.
                    BANK_ID = DefBANK_ID_For_PS(GetCurPS_ID_From_Cmb)
                    For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                        If CInt(DS_Banks.Tables(0).Rows(i)("BANK_ID")) = BANK_ID Then
                            cmbBanks.SelectedIndex = i
                        End If
                    Next
                End If
                If FrmMain.FCmbPS.Text.Trim.Length > 0 Then
                    PS_ID = GetCurPS_ID_From_Cmb()
                    For i = 0 To DS_PS.Tables(0).Rows.Count - 1
                        If CInt(DS_PS.Tables(0).Rows(i)("PS_ID")) = PS_ID Then
                            ' Setting SelectedIndex raises cmbPS_SelectedIndexChanged, so this
                            ' line also reloads operation codes, contract currencies and contract
                            ' numbers for the chosen PS.
                            cmbPS.SelectedIndex = i
                        End If
                    Next
                End If
            End If

        Else 'КОРРЕКТИРОВКА - Priz_ADD IS FALSE
            Me.Text = "Коррекция Платежа"
            BtnAdd.Text = "Записать"

            ' Correction mode fills the controls from the stored payment rather than from a
            ' reference record.
            FillFields()
        End If

        ' Runs after both branches so it sees the final PS selection, whether it came from
        ' prefill, the defaults or FillFields.
        SetInfoForPS()

        tabOPLATA_D.SelectedTab = tabOPLATA
        tbNPP.Focus()
    End Sub

    ''' <summary>
    ''' Prefills a new payment from the currency-operation record chosen on the owner form. It looks
    ''' the record up by resident, record ID and sequence number, and only the first returned row is
    ''' used.
    ''' </summary>
    Private Sub FillFromSPR_VAL_OPR()
        Dim sqlAdapt As SqlDataAdapter
        Dim DsSPRVO As New DataSet
        Dim i As Integer

        Try
            ' The values are bound as parameters rather than concatenated into the EXECUTE text.
            sqlAdapt = New SqlDataAdapter("EXECUTE U_SPR_VAL_OPR_SELECT_BY_NPP " & _
                " @RESIDENT_ID = @RESIDENT_ID" & _
                ", @SPR_ID      = @SPR_ID" & _
                ", @NPP         = @NPP", gConString)
            sqlAdapt.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            sqlAdapt.SelectCommand.Parameters.AddWithValue("@SPR_ID", GetCurSPR_VAL_OPR_ID)
            sqlAdapt.SelectCommand.Parameters.AddWithValue("@NPP", GetCurSPR_VAL_OPR_NPP)

            sqlAdapt.Fill(DsSPRVO)
            ' When the record is gone the form closes itself. The Finally block still runs on this
            ' early exit.
            If DsSPRVO.Tables(0).Rows.Count <= 0 Then
                MsgError("Валютная операция не найдена. Обновите список Справок о валютных операциях.", Me.Text)
                Me.Close()
                Me.Dispose(True)
                Exit Sub
            End If
            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("KODOP")) Then
                cmbKODOP.SelectedIndex = -1
            Else
                ' FindStringExact returns -1 for a code missing from the list, so an unknown KODOP
                ' leaves no selection.
                cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(Trim(DsSPRVO.Tables(0).Rows(0)("KODOP")))
            End If
            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("BANK_ID")) Then
                cmbBanks.SelectedIndex = -1
            Else
                For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CInt(DS_Banks.Tables(0).Rows(i)("BANK_ID")) = CInt(DsSPRVO.Tables(0).Rows(0)("BANK_ID")) Then
                        cmbBanks.SelectedIndex = i
                    End If
                Next
            End If
            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("PS_ID")) Then
                cmbPS.SelectedIndex = -1
            Else
                For i = 0 To DS_PS.Tables(0).Rows.Count - 1
                    If CInt(DsSPRVO.Tables(0).Rows(0)("PS_ID")) = CInt(DS_PS.Tables(0).Rows(i)("PS_ID")) Then
                        cmbPS.SelectedIndex = i
                    End If
                Next
            End If
            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("DIRECTION")) Then
                cmbDIRECTION.SelectedIndex = -1
            Else
                ' FindString matches by prefix: a DIRECTION of 2 selects the first item whose text
                ' starts with "2".
                cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString(Trim(DsSPRVO.Tables(0).Rows(0)("DIRECTION")))
            End If
            'Не Заполняются   cmbTYPE и tbNDS ....сюда перечислять не вошедши
            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("SCHET_ID")) Then
                cmbNumSchet.SelectedIndex = -1
            Else
                For i = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                    If CInt(DS_SCHET.Tables(0).Rows(i)("SCHET_ID")) = CInt(DsSPRVO.Tables(0).Rows(0)("SCHET_ID")) Then
                        ' The account combo index is one higher than the DS_SCHET row, so row 0
                        ' maps to item 1. Combo item 0 has no row in DS_SCHET.
                        cmbNumSchet.SelectedIndex = i + 1
                    End If
                Next
            End If
            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("VALP")) Then
                cmbVALP.SelectedIndex = -1
            Else
                cmbVALP.SelectedIndex = cmbVALP.FindStringExact(Trim(DsSPRVO.Tables(0).Rows(0)("VALP")))
            End If
            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("SUMP")) Then
                tbSUMP.Text = ""
            Else
                tbSUMP.Text = Trim(DsSPRVO.Tables(0).Rows(0)("SUMP"))
            End If
            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("VALK")) Then
                cmbVALK.SelectedIndex = -1
            Else
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(DsSPRVO.Tables(0).Rows(0)("VALK")))
            End If
            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("SUMK")) Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(DsSPRVO.Tables(0).Rows(0)("SUMK"))
            End If
            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("KKURS")) Then
                tbKKURS.Text = ""
            Else
                tbKKURS.Text = Trim(DsSPRVO.Tables(0).Rows(0)("KKURS"))
            End If

            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("D_SPR")) Then
                tbD_REFER.Text = ""
            Else
                tbD_REFER.Text = Format(CDate(Trim(DsSPRVO.Tables(0).Rows(0)("D_SPR"))), "dd.MM.yyyy")
            End If
            ' For an import (DIRECTION = 2), the payment date is copied from D_SPR only when the
            ' date is present and VALP is not "643". Otherwise it is cleared. For any other
            ' direction tbD_PLAT is left untouched.
            If Not IsDBNull(DsSPRVO.Tables(0).Rows(0)("DIRECTION")) AndAlso CInt(DsSPRVO.Tables(0).Rows(0)("DIRECTION")) = 2 Then   'Импорт
                'Если указанна дата и импортная операция и НЕ РУБЛЕВАЯ а также DIRECTION
                If Not IsDBNull(DsSPRVO.Tables(0).Rows(0)("D_SPR")) AndAlso DsSPRVO.Tables(0).Rows(0)("VALP").ToString <> "643" Then
                    tbD_PLAT.Text = Format(CDate(DsSPRVO.Tables(0).Rows(0)("D_SPR").ToString.Trim), "dd.MM.yyyy")
                Else
                    tbD_PLAT.Text = ""
                End If
            End If
            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("N_UVED")) Then
                tbN_PLAT.Text = ""
            Else
                ' The record's notice number becomes the payment number.
                tbN_PLAT.Text = Trim(DsSPRVO.Tables(0).Rows(0)("N_UVED"))
            End If
            If IsDBNull(DsSPRVO.Tables(0).Rows(0)("PRIM")) Then
                tbPRIM.Text = ""
            Else
                tbPRIM.Text = DsSPRVO.Tables(0).Rows(0)("PRIM").ToString.Trim
            End If
        Catch ex As Exception
            MsgError("Ошибка чтения информации из таблицы U_SPR_VAL_OPR." & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' Closes the shared connection whether the fill succeeded, failed, or ended early
            ' because no row was found.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Prefills a new payment from a rouble-receipt record, following the same lookup pattern.
    ''' Direction is forced to "1" and payment currency to "643". SUM_RUB fills the payment sum,
    ''' SUM_VALK the contract sum, and D_ZACH the reference date. The payment date and number are
    ''' not set here.
    ''' </summary>
    Private Sub FillFromSPR_RUB()
        Dim sqlAdapt As SqlDataAdapter
        Dim DsSPRWRUB As New DataSet
        Dim i As Integer

        Try
            sqlAdapt = New SqlDataAdapter("EXECUTE U_SPR_RUB_SELECT_BY_NPP " & _
                " @RESIDENT_ID = @RESIDENT_ID" & _
                ", @SPR_ID      = @SPR_ID" & _
                ", @NPP         = @NPP", gConString)
            sqlAdapt.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            sqlAdapt.SelectCommand.Parameters.AddWithValue("@SPR_ID", GetCurSPR_RUB_ID)
            sqlAdapt.SelectCommand.Parameters.AddWithValue("@NPP", GetCurSPR_RUB_NPP)

            sqlAdapt.Fill(DsSPRWRUB)
            If DsSPRWRUB.Tables(0).Rows.Count <= 0 Then
                MsgError("Поступление валюты РФ не найдено. Обновите список Справок о поступлении валюты РФ.", Me.Text)
                Me.Close()
                Me.Dispose(True)
                Exit Sub
            End If
            If IsDBNull(DsSPRWRUB.Tables(0).Rows(0)("KODOP")) Then
                cmbKODOP.SelectedIndex = -1
            Else
                cmbKODOP.SelectedIndex = cmbKODOP.FindStringExact(Trim(DsSPRWRUB.Tables(0).Rows(0)("KODOP")))
            End If
            If IsDBNull(DsSPRWRUB.Tables(0).Rows(0)("BANK_ID")) Then
                cmbBanks.SelectedIndex = -1
            Else
                For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CInt(DS_Banks.Tables(0).Rows(i)("BANK_ID")) = CInt(DsSPRWRUB.Tables(0).Rows(0)("BANK_ID")) Then
                        cmbBanks.SelectedIndex = i
                    End If
                Next
            End If
            If IsDBNull(DsSPRWRUB.Tables(0).Rows(0)("PS_ID")) Then
                cmbPS.SelectedIndex = -1
            Else
                For i = 0 To DS_PS.Tables(0).Rows.Count - 1
                    If CInt(DsSPRWRUB.Tables(0).Rows(0)("PS_ID")) = CInt(DS_PS.Tables(0).Rows(i)("PS_ID")) Then
                        cmbPS.SelectedIndex = i
                    End If
                Next
            End If
            ' FindString selects the first direction item whose text begins with "1".
            cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString("1")
            'Не Заполняются   cmbTYPE и tbNDS ....сюда перечислять не вошедши
            If IsDBNull(DsSPRWRUB.Tables(0).Rows(0)("SCHET_ID")) Then
                cmbNumSchet.SelectedIndex = -1
            Else
                For i = 0 To DS_SCHET.Tables(0).Rows.Count - 1
                    If CInt(DS_SCHET.Tables(0).Rows(i)("SCHET_ID")) = CInt(DsSPRWRUB.Tables(0).Rows(0)("SCHET_ID")) Then
                        ' Same one-item offset as in the currency-operation prefill: DS_SCHET row
                        ' i is combo item i + 1.
                        cmbNumSchet.SelectedIndex = i + 1
                    End If
                Next
            End If
            cmbVALP.SelectedIndex = cmbVALP.FindStringExact("643")
            If IsDBNull(DsSPRWRUB.Tables(0).Rows(0)("SUM_RUB")) Then
                tbSUMP.Text = ""
            Else
                tbSUMP.Text = Trim(DsSPRWRUB.Tables(0).Rows(0)("SUM_RUB"))
            End If
            If IsDBNull(DsSPRWRUB.Tables(0).Rows(0)("VALK")) Then
                cmbVALK.SelectedIndex = -1
            Else
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(DsSPRWRUB.Tables(0).Rows(0)("VALK")))
            End If
            If IsDBNull(DsSPRWRUB.Tables(0).Rows(0)("SUM_VALK")) Then
                tbSUMK.Text = ""
            Else
                tbSUMK.Text = Trim(DsSPRWRUB.Tables(0).Rows(0)("SUM_VALK"))
            End If
            If IsDBNull(DsSPRWRUB.Tables(0).Rows(0)("KKURS")) Then
                tbKKURS.Text = ""
            Else
                tbKKURS.Text = Trim(DsSPRWRUB.Tables(0).Rows(0)("KKURS"))
            End If
            If IsDBNull(DsSPRWRUB.Tables(0).Rows(0)("D_ZACH")) Then
                tbD_REFER.Text = ""
            Else
                tbD_REFER.Text = Format(CDate(Trim(DsSPRWRUB.Tables(0).Rows(0)("D_ZACH"))), "dd.MM.yyyy")
            End If
            If IsDBNull(DsSPRWRUB.Tables(0).Rows(0)("PRIM")) Then
                tbPRIM.Text = ""
            Else
                tbPRIM.Text = DsSPRWRUB.Tables(0).Rows(0)("PRIM").ToString.Trim
            End If
        Catch ex As Exception
            MsgError("Ошибка чтения информации из таблицы U_SPR_RUB." & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' The connection is closed on every path, including the early return when no receipt
            ' row exists.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A PS counts as selected only when an item is chosen and its text is exactly 22 characters
    ''' long. The 20th character of that text picks the operation-code set and decides whether the
    ''' in-bank country and 99010 type controls are enabled.
    ''' </summary>
    Private Sub cmbPS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPS.SelectedIndexChanged

        'заполнение cmbKODOP
        Dim ZERO As Integer = 0
        Dim vRet As Integer

        If (cmbPS.SelectedIndex >= 0) And (cmbPS.Text.Length = 22) Then
            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()
            ' Substring(19, 1) is zero-based and Mid(…, 20, 1) further down is one-based, so both
            ' read the same character. For a 22-character text whose 20th character is "5", codes
            ' are loaded for "5".
            vRet = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, cmbPS.Text.Substring(19, 1))
            If vRet = 0 Then
                cmbKODOP.SelectedIndex = -1
            End If
            btnTuningKODOP.Enabled = True

            'ПОДСТАВЛЯЕМ cmbVALK
            cmbVALK.Items.Clear()             'Грузим с VALNAME
            cmbNameVALK.Items.Clear()         'Грузим с NAMEVALNAME
            ' Loads the currencies for the selected PS into the contract-currency pair. DS_PS row
            ' SelectedIndex is assumed to be that PS.
            vRet = DogovorVALKRead(RESIDENT_ID_Saved, DS_PS.Tables(0).Rows(cmbPS.SelectedIndex)("PS_ID"), ZERO, cmbVALK, cmbNameVALK)
            If IsDBNull(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex)("KVALK")) Then
                cmbVALK.SelectedIndex = -1
                cmbVALK.Text = ""
            Else
                ' Sets the text directly, so a KVALK value missing from the reloaded list still
                ' shows in the box.
                cmbVALK.Text = Trim(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex)("KVALK"))
            End If

            ReadPS_NKONTR_NPSOLD(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex)("PS_ID"), tbN_KONTR, tbN_PS_OLD)

            ' In-bank country entry opens only when ChkPRIZ_OUT is checked and the PS type
            ' character is 5 or 6. Otherwise both country combos are cleared and locked so no
            ' stale value remains.
            If (ChkPRIZ_OUT.Checked) And ((Mid(cmbPS.Text, 20, 1) = "5") Or (Mid(cmbPS.Text, 20, 1) = "6")) Then
                cmbKODS_IN_BANK.Enabled = True
                cmbNameCountry_IN_BANK.Enabled = True
            Else
                cmbKODS_IN_BANK.SelectedIndex = -1
                cmbKODS_IN_BANK.Text = ""
                cmbKODS_IN_BANK.Enabled = False
                cmbNameCountry_IN_BANK.SelectedIndex = -1
                cmbNameCountry_IN_BANK.Enabled = False
            End If
            'Включаем надо то  ЕСЛИ
            If cmbKODOP.Enabled And (cmbKODOP.Text.Trim = "99010") And (cmbPS.Text.Length = 22) And ((Mid(cmbPS.Text, 20, 1) = "5") Or (Mid(cmbPS.Text, 20, 1) = "6")) Then
                cmbTYPE_99010.Enabled = True
            Else
                cmbTYPE_99010.SelectedIndex = -1
                cmbTYPE_99010.Enabled = False
            End If

        Else
            ' With no valid PS, operation codes are reloaded for "0". The PS-dependent fields are
            ' then emptied so nothing from a previous PS remains.
            cmbKODOP.Items.Clear()
            DS_KODOP.Clear()
            vRet = Read_VIDOP_DS_2(cmbKODOP, DS_KODOP, "0")
            If vRet = 0 Then
                cmbKODOP.SelectedIndex = -1
            End If
            btnTuningKODOP.Enabled = False

            cmbVALK.Text = ""
            cmbNameVALK.Text = ""
            tbN_PS_OLD.Text = ""
            cmbKODS_IN_BANK.SelectedIndex = -1
            cmbKODS_IN_BANK.Text = ""
            cmbKODS_IN_BANK.Enabled = False
            cmbNameCountry_IN_BANK.SelectedIndex = -1
            cmbNameCountry_IN_BANK.Enabled = False
            cmbListInPartner.SelectedIndex = -1

            cmbVID_USLUG.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' Runs PS_Validation once focus leaves cmbPS, after any selection change has already been
    ''' handled.
    ''' </summary>
    Private Sub cmbPS_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPS.Validated
        PS_Validation()
    End Sub

End Class
End Namespace
