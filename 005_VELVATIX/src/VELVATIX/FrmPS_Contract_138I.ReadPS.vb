' Loads one deal passport (Паспорт сделки) into the edit form by running the stored procedure
' U_PS_SELECT_BY_ID for the saved resident and passport IDs, then copying the first returned row
' into the controls and form-level fields. If no row comes back, it reports an error and closes
' the form. The bank selector is locked when any of four document counters in the row is non-zero.
' The passport number N_PS is split by fixed character positions into several text boxes. The bank
' list DS_Banks must already be filled and bound to cmbBanks in the same row order before this
' runs. Whatever happens, the connection is closed at the end.
Imports System.Windows.Forms
Imports System.data.OleDb
Imports System.Drawing.PointConverter
Imports System.Net.Mail
Imports System.Data.SqlClient
Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

#Region "Объявление Таблиц для работы"
#End Region
#Region "Переменные"

#End Region
#Region "Установка переменных Вызывающей формы"
#End Region

#Region "Элементы формы"
#End Region

#Region "Процедуры"
#Region "*** Чтение Паспорта сделки"
    ''' <summary>
    ''' Reads RESIDENT_ID_Saved and ID_Saved, which must be set before the call. It fills the
    ''' controls and also writes DOG_ID_Saved, DOG_NPP_Saved, strTypePS_BeforEdit, the three
    ''' CurUpolnom*ID values and, when re-registering, N_PS_MOD, D_PS_MOD and D_PRED_PEREOF.
    ''' </summary>
    Private Sub Read_PS()
        Dim SqlEcex As String
        Dim dtblTemp As New DataSet

        Try
            ' The two IDs are built into the EXECUTE text with ToString, so the procedure receives
            ' them as numeric literals.
            SqlEcex = "EXECUTE U_PS_SELECT_BY_ID  @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                      ", @PS_ID       = " & ID_Saved.ToString
            Dim dataAdapter As New SqlClient.SqlDataAdapter(SqlEcex, GLOBAL.gConString)
            ' Only the first result set, Tables(0), is used, and from it only row 0.
            dataAdapter.Fill(dtblTemp)
            ' When the passport is missing, the method shows a message, closes the form and
            ' leaves. The Finally block still runs after Exit Sub, so the connection is closed on
            ' this path too.
            If dtblTemp.Tables(0).Rows.Count <= 0 Then
                MsgError("Паспорт Сделки не найден. Обновите список Паспортов сделок.", Me.Text)
                Me.Close()
                Exit Sub
            End If
            'Сделаем проверку количества открытий платежного документа. Если есть - нельзя изменять код банка
            cmbBanks.Enabled = True
            btnAddBank.Enabled = True
            '(1) Есть документы в SPRAVKA_DOG_VAL
            If Not IsDBNull(dtblTemp.Tables(0).Rows(0).Item("KOL_OPLATA")) Then
                ' A DBNull counter counts as "no documents". Example: KOL_OPLATA = 0 and
                ' KOL_SPR_RUB = 2 leaves the bank locked because of check (4) alone.
                If CInt(dtblTemp.Tables(0).Rows(0).Item("KOL_OPLATA")) <> 0 Then
                    cmbBanks.Enabled = False
                    btnAddBank.Enabled = False
                End If
            End If
            '(2) Есть документы в SPRAVKA_VO
            If Not IsDBNull(dtblTemp.Tables(0).Rows(0).Item("KOL_SPR_VAL_OPR")) Then
                If CInt(dtblTemp.Tables(0).Rows(0).Item("KOL_SPR_VAL_OPR")) <> 0 Then
                    cmbBanks.Enabled = False
                    btnAddBank.Enabled = False
                End If
            End If
            '(3) Есть документы в SPR_CONFIRM
            If Not IsDBNull(dtblTemp.Tables(0).Rows(0).Item("KOL_SPR_CONFIRM")) Then
                If CInt(dtblTemp.Tables(0).Rows(0).Item("KOL_SPR_CONFIRM")) <> 0 Then
                    cmbBanks.Enabled = False
                    btnAddBank.Enabled = False
                End If
            End If
            '(4) Есть документы в SPRAVKA_RUB
            If Not IsDBNull(dtblTemp.Tables(0).Rows(0).Item("KOL_SPR_RUB")) Then
                If CInt(dtblTemp.Tables(0).Rows(0).Item("KOL_SPR_RUB")) <> 0 Then
                    cmbBanks.Enabled = False
                    btnAddBank.Enabled = False
                End If
            End If
            'Найдем код банка 
            Dim i As Integer
            ' The loop has no Exit For, so if BANK_ID appears twice the last matching row wins. If
            ' none matches, cmbBanks keeps its previous SelectedIndex. The index i is used
            ' directly as the combo index, so cmbBanks items must be in the same order as DS_Banks
            ' rows.
            For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CInt(DS_Banks.Tables(0).Rows(i).Item("BANK_ID")) = CInt(dtblTemp.Tables(0).Rows(0).Item("BANK_ID")) Then
                    cmbBanks.SelectedIndex = i
                End If
            Next

            ' Substring is zero-based, so index 19 is the 20th character, the same one Mid(…, 20,
            ' 1) puts into tbKodContract below. N_PS needs at least 20 characters; otherwise
            ' Substring throws and the Catch block runs, leaving the remaining controls unfilled.
            strTypePS_BeforEdit = dtblTemp.Tables(0).Rows(0).Item("N_PS").ToString.Substring(19, 1)
            ' FindString matches the start of an item without regard to case, so the first item
            ' beginning with that one character is selected. If no item matches, -1 clears the
            ' selection.
            cmbKodContract.SelectedIndex = cmbKodContract.FindString(strTypePS_BeforEdit)
            ' Mid is one-based: characters 1–8 go to tbN_PS, 10–13 to tbRegN1, 15–18 to tbRegN2,
            ' 20 to tbKodContract and 22 to tbRezerv. Positions 9, 14, 19 and 21 are skipped. Mid
            ' returns a shorter or empty string instead of throwing when N_PS is short.
            tbN_PS.Text = Mid(dtblTemp.Tables(0).Rows(0).Item("N_PS"), 1, 8)
            tbRegN1.Text = Mid(dtblTemp.Tables(0).Rows(0).Item("N_PS"), 10, 4)
            tbRegN2.Text = Mid(dtblTemp.Tables(0).Rows(0).Item("N_PS"), 15, 4)
            tbRezerv.Text = Mid(dtblTemp.Tables(0).Rows(0).Item("N_PS"), 22, 1)
            tbKodContract.Text = Mid(dtblTemp.Tables(0).Rows(0).Item("N_PS"), 20, 1)
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("D_PS")) Then
                tbD_PS.Text = ""
            Else
                ' Only this date goes through Convert.ToDateTime before formatting. The other
                ' dates pass the raw field value to Format.
                Me.tbD_PS.Text = Format(Convert.ToDateTime(dtblTemp.Tables(0).Rows(0).Item("D_PS")), "dd.MM.yyyy")
            End If
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("D_UNLOAD")) Then
                tbD_UnLoad.Text = ""
                Me.BtnClrD_UnLoad.Enabled = False
            Else
                ' The unload stamp keeps the time as well, and the clear button is enabled only
                ' when a stamp exists to clear.
                Me.tbD_UnLoad.Text = Format(dtblTemp.Tables(0).Rows(0).Item("D_UNLOAD"), "dd.MM.yyyy HH:mm")
                Me.BtnClrD_UnLoad.Enabled = True
            End If
            'Признак проекта
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("PRIZ_PROJECT")) Then
                ' Any non-null PRIZ_PROJECT value, including zero, ticks the box and colours the
                ' label blue. Only DBNull gives an unticked box and a black label.
                ChbPriz_Project.Checked = False
                LblProjectPS.ForeColor = Color.Black
            Else
                ChbPriz_Project.Checked = True
                LblProjectPS.ForeColor = Color.Blue
            End If
            'Наименование резидента
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("NAMER")) Then
                tbNameR.Text = ""
            Else
                ' Every text field follows the same rule: DBNull becomes an empty string, and
                ' anything else is trimmed.
                tbNameR.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("NAMER"))
            End If
            'Субъект
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("SUB")) Then
                tbSub.Text = ""
            Else
                tbSub.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("SUB"))
            End If
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("REGION")) Then
                tbRegion.Text = ""
            Else
                tbRegion.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("REGION"))
            End If
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("CITY")) Then
                tbCity.Text = ""
            Else
                tbCity.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("CITY"))
            End If
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("PUNKT")) Then
                tbPunkt.Text = ""
            Else
                tbPunkt.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("PUNKT"))
            End If
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("STREET")) Then
                tbStreet.Text = ""
            Else
                tbStreet.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("STREET"))
            End If
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("HOUSE")) Then
                tbHouse.Text = ""
            Else
                tbHouse.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("HOUSE"))
            End If
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("KORPUS")) Then
                tbKorpus.Text = ""
            Else
                tbKorpus.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("KORPUS"))
            End If
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("OFFICE")) Then
                tbOffice.Text = ""
            Else
                tbOffice.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("OFFICE"))
            End If
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("OGRN")) Then
                tbOGRN.Text = ""
            Else
                tbOGRN.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("OGRN"))
            End If
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("INN")) Then
                tbINN.Text = ""
            Else
                tbINN.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("INN"))
            End If
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("KPP")) Then
                tbKPP.Text = ""
            Else
                tbKPP.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("KPP"))
            End If
            'Сохраняем ID и NPP Договора
            DOG_ID_Saved = dtblTemp.Tables(0).Rows(0).Item("DOG_ID")
            DOG_NPP_Saved = dtblTemp.Tables(0).Rows(0).Item("DOG_NPP")
            'Дата предъявления паспорта сделки
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("D_PRED")) Then
                tbD_PRED.Text = ""
            Else
                tbD_PRED.Text = Format(dtblTemp.Tables(0).Rows(0).Item("D_PRED"), "dd.MM.yyyy")
            End If
            'Дата оформления перевода
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("D_OFORM_PEREVOD")) Then
                tbD_OFORM_PEREVOD.Text = ""
            Else
                tbD_OFORM_PEREVOD.Text = Format(dtblTemp.Tables(0).Rows(0).Item("D_OFORM_PEREVOD"), "dd.MM.yyyy")
            End If
            'Дата закрытия паспорта сделки
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("D_CLOSE")) Then
                tbD_CLOSE.Text = ""
            Else
                tbD_CLOSE.Text = Format(dtblTemp.Tables(0).Rows(0).Item("D_CLOSE"), "dd.MM.yyyy")
            End If
            'Основание закрытия
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("O_CLOSE")) Then
                ' Setting Text, not SelectedIndex, keeps a closing reason that is not in the list
                ' visible as typed.
                cmbO_CLOSE.Text = ""
            Else
                cmbO_CLOSE.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("O_CLOSE"))
            End If
            'Номер переоформленного паспорта сделки (новый)

            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("N_PS_DR")) Then
                tbN_PS_DR.Text = ""
            Else
                tbN_PS_DR.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("N_PS_DR"))
            End If
            'Вид документа о предъявлении
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("TYPE_DOC_PRED")) Then
                cmbTYPE_DOC_PRED.SelectedIndex = -1
            Else
                ' A prefix match, as for the contract code; a value that matches no item leaves
                ' nothing selected.
                cmbTYPE_DOC_PRED.SelectedIndex = cmbTYPE_DOC_PRED.FindString(dtblTemp.Tables(0).Rows(0).Item("TYPE_DOC_PRED"))
            End If
            'Дата документа о предъявлении
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("DATE_DOC_PRED")) Then
                tbDATE_DOC_PRED.Text = ""
            Else
                tbDATE_DOC_PRED.Text = Format(dtblTemp.Tables(0).Rows(0).Item("DATE_DOC_PRED"), "dd.MM.yyyy")
            End If
            'Вид направления (с Паспорта сделки или с печатной формы)
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("TYPE_PS_NAPRAV")) Then
                cmbTYPE_PS_NAPRAV.SelectedIndex = -1
            Else
                cmbTYPE_PS_NAPRAV.SelectedIndex = cmbTYPE_PS_NAPRAV.FindString(dtblTemp.Tables(0).Rows(0).Item("TYPE_PS_NAPRAV"))
            End If
            'Дата направления (с Паспорта сделки или с печатной формы)
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("DATE_PS_NAPRAV")) Then
                tbDATE_PS_NAPRAV.Text = ""
            Else
                tbDATE_PS_NAPRAV.Text = Format(dtblTemp.Tables(0).Rows(0).Item("DATE_PS_NAPRAV"), "dd.MM.yyyy")
            End If
            'Наименование банка, оформившего паспорт сделки
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("NAMEB_OFORM")) Then
                tbNAMEB_OFORM.Text = ""
            Else
                tbNAMEB_OFORM.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("NAMEB_OFORM"))
            End If
            'Валюта Разрешения (6.1)
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("VALK_RAZR")) Then
                cmbVALK4.Text = ""
            Else
                ' Text is set first so the value shows even if it is not in the list.
                ' FindStringExact then selects the item only on a full-string match, with -1 when
                ' there is none.
                cmbVALK4.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("VALK_RAZR"))
                cmbVALK4.SelectedIndex = cmbVALK4.FindStringExact(Trim(dtblTemp.Tables(0).Rows(0).Item("VALK_RAZR")))
            End If
            'N Разрешения (6.2)
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("N_RAZR")) Then
                tbN_RAZR.Text = ""
            Else
                tbN_RAZR.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("N_RAZR"))
            End If
            'D Разрешения (6.3)
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("D_RAZR")) Then
                tbD_RAZR.Text = ""
            Else
                tbD_RAZR.Text = Format(dtblTemp.Tables(0).Rows(0).Item("D_RAZR"), "dd.MM.yyyy")
            End If
            'Сумма согласно Разрешения (6.4)
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("SUMK_RAZR")) Then
                tbSUM_RAZR.Text = ""
            Else
                ' The amount is shown as the field's default string form after Trim, with no
                ' number formatting applied.
                tbSUM_RAZR.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("SUMK_RAZR"))
            End If
            'Срок действия разрешения (7.1)
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("D_END_RAZR")) Then
                tbD_END_RAZR.Text = ""
            Else
                tbD_END_RAZR.Text = Format(dtblTemp.Tables(0).Rows(0).Item("D_END_RAZR"), "dd.MM.yyyy")
            End If
            'Осуществлён ВБК согласно п.1 Р7 (6.5)
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("F1_VBK_R7_2_1_PRIZ")) Then
                chkF1_VBK_R7_2_1_PRIZ.Checked = False
            Else
                ' As with the project flag, the box reflects whether a value is present, not what
                ' the value is.
                chkF1_VBK_R7_2_1_PRIZ.Checked = True
            End If
            'Кол-во дней (6.6)
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("F1_VBK_R7_2_2_DAYS")) Then
                tbF1_VBK_R7_2_2_DAYS.Text = ""
            Else
                tbF1_VBK_R7_2_2_DAYS.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("F1_VBK_R7_2_2_DAYS"))
            End If
            'Сохраняем UPOLNOMB_ID
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("UPOLNOMB_ID")) Then
                ' 0 stands for "no authorised signer" here. A non-null value that is not numeric
                ' text makes CInt throw and ends the read in the Catch block.
                CurUpolnomBID = 0
            Else
                CurUpolnomBID = CInt(Trim(dtblTemp.Tables(0).Rows(0).Item("UPOLNOMB_ID")))
            End If
            'Сохраняем UPOLNOMR_ID1
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("UPOLNOMR_ID1")) Then
                CurUpolnomR1ID = 0
            Else
                CurUpolnomR1ID = CInt(Trim(dtblTemp.Tables(0).Rows(0).Item("UPOLNOMR_ID1")))
            End If
            'Сохраняем UPOLNOMR_ID2
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("UPOLNOMR_ID2")) Then
                CurUpolnomR2ID = 0
            Else
                CurUpolnomR2ID = CInt(Trim(dtblTemp.Tables(0).Rows(0).Item("UPOLNOMR_ID2")))
            End If
            'Дата подписи Банком
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("D_UPOLNOMB")) Then
                tbDatePodpisiB.Text = ""
            Else
                tbDatePodpisiB.Text = Format(dtblTemp.Tables(0).Rows(0).Item("D_UPOLNOMB"), "dd.MM.yyyy")
            End If
            'Дата подписи с Резидентской стороны
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("D_UPOLNOMR1")) Then
                tbDatePodpisiR1.Text = ""
            Else
                tbDatePodpisiR1.Text = Format(dtblTemp.Tables(0).Rows(0).Item("D_UPOLNOMR1"), "dd.MM.yyyy")
            End If
            'Дата подписи с Резидентской стороны (второе лицо)
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("D_UPOLNOMR2")) Then
                tbDatePodpisiR2.Text = ""
            Else
                tbDatePodpisiR2.Text = Format(dtblTemp.Tables(0).Rows(0).Item("D_UPOLNOMR2"), "dd.MM.yyyy")
            End If
            'Дополнительная информация
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("PRIM")) Then
                tbPRIM.Text = ""
            Else
                tbPRIM.Text = Trim(dtblTemp.Tables(0).Rows(0).Item("PRIM"))
            End If
            'Признак неиспользования (1 = Неиспользуется)
            If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("PRIZ_NOT_USE")) Then
                chbPRIZ_NOT_USE.Checked = False
            Else
                ' Despite the note that 1 means unused, any non-null value ticks the box,
                ' including 0.
                chbPRIZ_NOT_USE.Checked = True
            End If
            'Показ исходных  Номер переоформленного паспорта сделки и дата
            If PRIZ_PEREOF_FROM_117_TO_138 Then
                'Номер переоформленного паспорта сделки
                If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("N_PS_MOD")) Then
                    ' These three values go into form-level fields, not controls, and are read
                    ' only when PRIZ_PEREOF_FROM_117_TO_138 is set. Otherwise they keep whatever
                    ' they held before.
                    N_PS_MOD = ""
                Else
                    N_PS_MOD = Trim(dtblTemp.Tables(0).Rows(0).Item("N_PS_MOD"))
                End If
                'Дата переоформленного паспорта сделки
                If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("D_PS_MOD")) Then
                    D_PS_MOD = ""
                Else
                    D_PS_MOD = Format(dtblTemp.Tables(0).Rows(0).Item("D_PS_MOD"), "dd.MM.yyyy")
                End If
                'Дата предъявления при переоформлении ПС1 (новый) (D_PRED_PEREOF)
                If IsDBNull(dtblTemp.Tables(0).Rows(0).Item("D_PRED_PEREOF")) Then
                    D_PRED_PEREOF = ""
                Else
                    D_PRED_PEREOF = Format(dtblTemp.Tables(0).Rows(0).Item("D_PRED_PEREOF"), "dd.MM.yyyy")
                End If
            End If

        Catch EX As Exception
            ' Errors are only reported; the form stays open with whatever controls were filled
            ' before the failing line.
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " & Chr(13) & Chr(10) _
                     & EX.Message.ToString, Me.Text)
        Finally
            'Закроем соединение с базой
            GLOBAL.gConString.Close()
        End Try

    End Sub

#End Region

#End Region
End Class
End Namespace
