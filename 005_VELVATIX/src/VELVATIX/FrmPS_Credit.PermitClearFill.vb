' Adds and deletes permits for the current transaction passport through stored procedures, clears
' the form's input fields, and fills the resident, foreign partner and signatory tabs from the
' database. Each database routine builds an EXECUTE string from RESIDENT_ID_Saved and ID_Saved,
' fills a DataSet through a SqlDataAdapter on the shared gConString connection, and closes that
' connection in Finally. The add and delete handlers read a return code RC from the first row of
' the result. On 0 they reload the permit grid through Load_Razresh; any other code shows a
' message. The partner and signatory loaders reuse the form-level datasets DS_InPartner and
' DS_UpolnomRID, clearing them before each fill.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only after Check_Razr returns True. It then calls U_RAZRESH_INSERT and acts on the RC
    ''' column of row 0 of the first result table. If the procedure returns no table or no row, the
    ''' indexing throws, and the Catch block reports it as a procedure error.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim cmdINSERT As SqlDataAdapter
        Dim DS_INSERT As DataSet = New DataSet
        Dim l_RC As Integer

        If Check_Razr() = False Then Exit Sub

        Try
            ' The resident ID, passport ID, date and sum are written into the SQL text, with the
            ' date and sum formatted by Common.FormatDateForSQL and Common.FormatSumForSQL. The
            ' free-text fields go through parameters. @RAZR_ID and @RC are passed as literal 0,
            ' and the results are read from the returned row rather than from output parameters.
            Dim cmdInsertSql As SqlCommand = New SqlCommand("EXECUTE U_RAZRESH_INSERT @RESIDENT_ID   = " + RESIDENT_ID_Saved.ToString _
                                                                 + ", @PS_ID         = " + ID_Saved.ToString _
                                                                 + ", @N_RAZR        = @N_RAZR" _
                                                                 + ", @D_RAZR        = " + Common.FormatDateForSQL(tbD_RAZR.Text) _
                                                                 + ", @SUM_RAZR      = " + Common.FormatSumForSQL(tbSUM_RAZR.Text.Trim) _
                                                                 + ", @KODS          = @KODS" _
                                                                 + ", @VALK          = @VALK" _
                                                                 & ",  @D_END	        = " & Common.FormatDateForSQL(tbDEND.Text) _
                                                                 & ", @USER_ID	    = @USER_ID" _
                                                                 & ", @RAZR_ID       = 0" _
                                                                 & ", @RC            = 0", _
                                                 gConString)
            cmdInsertSql.Parameters.Add("@N_RAZR", SqlDbType.VarChar).Value = tbN_RAZR.Text.Trim
            cmdInsertSql.Parameters.Add("@KODS", SqlDbType.VarChar).Value = cmbKODS.Text.Trim
            ' An empty or all-space currency box becomes DBNull, so the procedure receives NULL
            ' rather than an empty string. For example, "  " trims to length 0 and is sent as
            ' NULL.
            cmdInsertSql.Parameters.Add("@VALK", SqlDbType.VarChar).Value = If(cmbVALK4.Text.Trim.Length = 0, CObj(DBNull.Value), CObj(cmbVALK4.Text.Trim))
            cmdInsertSql.Parameters.Add("@USER_ID", SqlDbType.VarChar).Value = CStr(gAppUserName)
            cmdINSERT = New SqlDataAdapter(cmdInsertSql)
            ' SqlDataAdapter.Fill opens the connection itself when it is closed. No explicit Open
            ' is needed before this call.
            cmdINSERT.Fill(DS_INSERT)

            ' Item returns an Object, which is converted to Integer here. A NULL RC would raise an
            ' exception that the Catch block reports.
            l_RC = DS_INSERT.Tables(0).Rows(0).Item("RC")
            ' Each nonzero code known to U_RAZRESH_INSERT gets its own message. Code 50 also
            ' echoes the currency code that was typed, and unknown codes fall to Case Else with
            ' the raw number.
            Select Case l_RC
                Case 10 'Ошибка при добавлении разрешения
                    Common.MsgError("Ошибка при добавлении разрешения.", Me.Text)
                Case 11 'Дублирование информации
                    Common.MsgError("Дублирование информации.", Me.Text)
                Case 20 'Ошибка при вычислении идентификатора разрешения
                    Common.MsgError("Ошибка при вычислении идентификатора разрешения.", Me.Text)
                Case 50 'Код валюты не найден
                    Common.MsgError("Код валюты " + cmbVALK4.Text.Trim + " не найден в справочнике.", Me.Text)
                Case 100 'Ошибка при регистрации события
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                Case 200 'Ошибка при записи даты коррекции в Паспорт сделки.
                    Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                Case 0
                    MsgBox("Разрешение добавлено.", MsgBoxStyle.Information, Me.Text)
                    ' On success the new RAZR_ID from the same result row is passed to
                    ' Load_Razresh, and focus returns to the permit number box ready for the next
                    ' entry.
                    Load_Razresh(DS_INSERT.Tables(0).Rows(0).Item("RAZR_ID"))
                    tbN_RAZR.Focus()
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_RAZRESH_INSERT: " + l_RC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_RAZRESH_INSERT: " + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)
        Finally
            ' Runs on success, on a nonzero RC and on an exception alike. Closing a SqlConnection
            ' that is already closed does nothing.
            gConString.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Deletes the permit in the grid's current row through U_RAZRESH_DELETE. It needs a selected
    ''' row (CurrentRowIndex &gt;= 0) and an explicit OK in the confirmation box.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Dim cmdDELETE As SqlDataAdapter
        Dim DS_DELETE As DataSet = New DataSet
        Dim l_RC As Integer

        'Проверка выбора разрешения
        If gridRAZRESH.CurrentRowIndex < 0 Then
            MsgBox("Разрешение не выбрано.", MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete. Any answer
        ' other than Ok exits.
        Dim l_answer As Integer = MsgBox("Вы действительно хотите удалить разрешение ?", MsgBoxStyle.Question + MsgBoxStyle.OKCancel + MsgBoxStyle.DefaultButton2, Me.Text)
        If l_answer <> MsgBoxResult.Ok Then Exit Sub

        Try
            Dim cmdDeleteSql As SqlCommand = New SqlCommand("EXECUTE U_RAZRESH_DELETE " _
                                              + " @RESIDENT_ID = " + RESIDENT_ID_Saved.ToString _
                                              + ", @PS_ID       = " + ID_Saved.ToString _
                                              + ", @RAZR_ID     = @RAZR_ID" _
                                              & ", @USER_ID     = @USER_ID" _
                                              & ", @RC          = 0", _
                                                 gConString)
            ' The permit ID is read from the current grid row. Its column is found by the name
            ' "RAZR_ID" through TSGrids.GetColNumberByName rather than by a fixed index.
            ' AddWithValue takes the SQL type from the cell value's .NET type.
            cmdDeleteSql.Parameters.AddWithValue("@RAZR_ID", gridRAZRESH(gridRAZRESH.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridRAZRESH, tsgridRAZRESHColumnsCount, "RAZR_ID")))
            cmdDeleteSql.Parameters.Add("@USER_ID", SqlDbType.VarChar).Value = CStr(gAppUserName)
            cmdDELETE = New SqlDataAdapter(cmdDeleteSql)
            cmdDELETE.Fill(DS_DELETE)

            ' The codes differ from the insert path: only 10, 100 and 200 are reported as errors,
            ' and 0 means success.
            l_RC = DS_DELETE.Tables(0).Rows(0).Item("RC")
            Select Case l_RC
                Case 10 'Ошибка при удалении разрешения
                    Common.MsgError("Ошибка при удалении разрешения.", Me.Text)
                Case 100    'Ошибка при регистрации события
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                Case 200    'Ошибка при записи даты коррекции в Паспорт сделки.
                    Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                Case 0
                    MsgBox("Разрешение удалено.", MsgBoxStyle.Information, Me.Text)
                    ' After a deletion, 0 is passed to Load_Razresh instead of a permit ID,
                    ' because the deleted row can no longer be selected.
                    Load_Razresh(0)
                    tbN_RAZR.Focus()
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_RAZRESH_DELETE: " + l_RC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_RAZRESH_DELETE: " + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the deal, foreign partner, contract and signature controls, but only when
    ''' Priz_Clear_Fields is True. Otherwise nothing changes.
    ''' </summary>
    Private Function ClsFields()
        If Priz_Clear_Fields Then
            tbD_PS.Text = ""

            'Вкладка "Сделка"
            cmbKodContract.SelectedIndex = 0
            cmbBanks.SelectedIndex = -1       'Коды банка
            ChbPriz_Project.Checked = False   'Признак проектного финансирования
            tbN_PS.Text = ""                  'Номер паспорта сделки
            ' The reserve field is reset to "0" rather than blank, unlike the other text boxes.
            tbRezerv.Text = "0"               'Резерв
            'Вкладка "ИН Партнер"
            cmbListInPartner.SelectedIndex = -1
            tbCountry.Text = ""
            tbKod.Text = ""
            ' The two contract buttons are disabled and DOG_ID_Saved and DOG_NPP_Saved are set to
            ' 0 together. The buttons stay unusable until a contract is loaded again.
            btnAddDOG_NPP.Enabled = False
            btnEditDogovor.Enabled = False
            DOG_ID_Saved = 0
            DOG_NPP_Saved = 0
            'Вкладка "Договор"
            tbNameP.Text = ""
            tbN_KONTR.Text = ""
            tbD_KONTR.Text = ""
            tbN_DOPSOGL.Text = ""
            tbD_DOPSOGL.Text = ""
            ' Both Text and SelectedIndex are reset. Clearing the index alone would leave any
            ' typed text in an editable combo.
            cmbKVALK.Text = ""
            cmbKVALK.SelectedIndex = -1
            tbNameValw.Text = ""
            tbSUMK.Text = ""
            tbD_END.Text = ""
            tbR3_G7.Text = ""
            tbF2_R3_G8.Text = ""
            chkF2_R3_G9.Checked = False
            cmbF2_R3_G10.SelectedIndex = -1
            tbN_PS_DR.Text = ""
            tbN_PS_MOD.Text = ""
            tbD_PS_MOD.Text = ""
            tbD_PRED.Text = ""
            tbD_PRED_PEREOF.Text = ""
            tbPRIM.Text = ""
            tbD_CLOSE.Text = ""
            cmbO_CLOSE.Text = ""
            tbF2_R61_G1.Text = ""
            cmbF2_R61_G2.Text = ""
            tbF2_R61_G3.Text = ""
            tbF2_R61_G4.Text = ""
            cmbF2_R62_G1.Text = ""
            tbNAMEV.Text = ""
            tbF2_R62_G2.Text = ""
            tbF2_R62_G3_DATE.Text = ""
            chkF2_R65_MFK.Checked = False
            chkF2_R65_EBRR.Checked = False
            chkF2_R65_MB.Checked = False
            chkF2_R65_DMFO.Checked = False
            chkF2_R65_KRED.Checked = False
            chkF2_R66_INVEST.Checked = False
            tbF2_R67_SUM.Text = ""
            'Подписи
            cmbFIOUpolnomB.Text = ""
            tbDOLUpolnomB.Text = ""
            tbDatePodpisiB.Text = ""
            cmbFIOUpolnomR1.Text = ""
            tbDOLUpolnomR1.Text = ""
            tbDatePodpisiR1.Text = ""
            cmbFIOUpolnomR2.Text = ""
            tbDOLUpolnomR2.Text = ""
            tbDatePodpisiR2.Text = ""
            cmbVID_USLUG.Text = ""
        End If
    End Function

    'Заполнение вкладки "Резидент" Полными реквизитами
    Private Sub FillTabResidentRekvizit()
        ' Loads one resident's full details by RESIDENT_ID_Saved through U_RESIDENTS_SEL_BY_ID and
        ' copies them into the Resident tab text boxes.
        Dim cmdResidents As SqlDataAdapter
        Dim DS_Residents As DataSet = New DataSet
        Dim i As Integer

        Try
            cmdResidents = New SqlDataAdapter("EXECUTE U_RESIDENTS_SEL_BY_ID " _
                                              + " @RESIDENT_ID = " + RESIDENT_ID_Saved.ToString _
                                              , gConString)
            cmdResidents.Fill(DS_Residents)

            ' With no rows, the method shows an error and exits, and the boxes keep whatever
            ' values they held before.
            If DS_Residents.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Информация об Участнике ВЭД не найдена. Закройте приложение и запустите его заново.", Me.Text)
                Exit Sub
            End If

            ' The variable i is never assigned, so it stays 0 and every field below reads row 0.
            ' Each column follows the same rule: DBNull gives an empty box, and any other value is
            ' trimmed.
            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("NAMER")) Then
                tbNameR.Text = ""
            Else
                tbNameR.Text = Trim(DS_Residents.Tables(0).Rows(i).Item("NAMER"))
            End If

            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("SUB")) Then
                tbSub.Text = ""
            Else
                tbSub.Text = Trim(DS_Residents.Tables(0).Rows(i).Item("SUB"))
            End If

            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("REGION")) Then
                tbRegion.Text = ""
            Else
                tbRegion.Text = Trim(DS_Residents.Tables(0).Rows(i).Item("REGION"))
            End If

            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("CITY")) Then
                tbCity.Text = ""
            Else
                tbCity.Text = Trim(DS_Residents.Tables(0).Rows(i).Item("CITY"))
            End If

            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("PUNKT")) Then
                tbPunkt.Text = ""
            Else
                tbPunkt.Text = Trim(DS_Residents.Tables(0).Rows(i).Item("PUNKT"))
            End If

            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("STREET")) Then
                tbStreet.Text = ""
            Else
                tbStreet.Text = Trim(DS_Residents.Tables(0).Rows(i).Item("STREET"))
            End If

            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("HOUSE")) Then
                tbHouse.Text = ""
            Else
                tbHouse.Text = Trim(DS_Residents.Tables(0).Rows(i).Item("HOUSE"))
            End If

            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("KORPUS")) Then
                tbKorpus.Text = ""
            Else
                tbKorpus.Text = Trim(DS_Residents.Tables(0).Rows(i).Item("KORPUS"))
            End If

            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("OFFICE")) Then
                tbOffice.Text = ""
            Else
                tbOffice.Text = Trim(DS_Residents.Tables(0).Rows(i).Item("OFFICE"))
            End If

            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("OGRN")) Then
                tbOGRN.Text = ""
            Else
                tbOGRN.Text = Trim(DS_Residents.Tables(0).Rows(i).Item("OGRN"))
            End If

            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("DGR")) Then
                tbDGR.Text = ""
            Else
                ' DGR is the only column that is not trimmed. It is converted with CDate and shown
                ' as two-digit day, two-digit month and four-digit year, separated by dots.
                tbDGR.Text = Format(CDate(DS_Residents.Tables(0).Rows(i).Item("DGR")), "dd.MM.yyyy")
            End If

            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("INN")) Then
                tbINN.Text = ""
            Else
                tbINN.Text = Trim(DS_Residents.Tables(0).Rows(i).Item("INN"))
            End If

            If IsDBNull(DS_Residents.Tables(0).Rows(i).Item("KPP")) Then
                tbKPP.Text = ""
            Else
                tbKPP.Text = Trim(DS_Residents.Tables(0).Rows(i).Item("KPP"))
            End If

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_RESIDENTS_SEL_BY_ID: " + Chr(13) + Chr(10) + ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads all foreign partners through U_IN_PART_SELECT into the DS_InPartner table "U_IN_PART".
    ''' Their names fill the supplied combo box and their IDs fill cmbInPartner_ID.
    ''' </summary>
    Private Sub FillTabIn_PartnerRekvizit(ByRef CBtoFill As ComboBox)
        Dim cmdIn_Partner As SqlDataAdapter
        Dim i As Integer

        CBtoFill.Items.Clear()
        cmbInPartner_ID.Items.Clear()
        ' DS_InPartner.Clear removes rows from earlier loads. Without it, Fill would add the new
        ' rows to the old ones and break the index match between the two combos.
        DS_InPartner.Clear()
        Try
            'Заполнение список Имен нерезидентов
            cmdIn_Partner = New SqlDataAdapter("EXECUTE U_IN_PART_SELECT", gConString)
            cmdIn_Partner.Fill(DS_InPartner, "U_IN_PART")

            ' Reads Tables(0), which assumes "U_IN_PART" is the first table in DS_InPartner. When
            ' there are no rows, both combos stay empty.
            If DS_InPartner.Tables(0).Rows.Count <= 0 Then
                Exit Sub
            End If

            ' Each row adds its name to the visible list and its PARTNER_ID to the hidden combo,
            ' both at the same step. This lets a name's index be used to find its ID. CBtoFill
            ' and the hidden combo are both cleared above.
            For i = 0 To DS_InPartner.Tables(0).Rows.Count - 1
                CBtoFill.Items.Add(DS_InPartner.Tables(0).Rows(i).Item("NAMEP"))
                cmbInPartner_ID.Items.Add(DS_InPartner.Tables(0).Rows(i).Item("PARTNER_ID"))
            Next

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_SELECT: " + Chr(13) + Chr(10) + ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Resets both resident signatory slots (name, position, date), then loads the resident's
    ''' representatives through U_UPOLNOMR_SELECT into DS_UpolnomRID.
    ''' </summary>
    Private Sub FillTabPodpisi()
        Dim i As Integer

        tbDOLUpolnomR1.Text = ""
        cmbFIOUpolnomR1.Items.Clear()
        cmbFIOUpolnomR1.Text = ""
        tbDatePodpisiR1.Text = ""

        tbDOLUpolnomR2.Text = ""
        cmbFIOUpolnomR2.Items.Clear()
        cmbFIOUpolnomR2.Text = ""
        tbDatePodpisiR2.Text = ""

        Try
            'Заполнение списка ФИО представителей ЮЛ
            Dim cmdUpolnom As SqlDataAdapter
            cmdUpolnom = New SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT @RESIDENT_ID = " + RESIDENT_ID_Saved.ToString, gConString)
            ' The dataset is cleared before each fill so that names from a previous resident do
            ' not stay in the list.
            DS_UpolnomRID.Clear()
            cmdUpolnom.Fill(DS_UpolnomRID, "U_UPOLNOMR")
            ' With no representatives, both name combos stay empty after being cleared above.
            If DS_UpolnomRID.Tables(0).Rows.Count <= 0 Then
                Exit Sub
            End If
            ' Each FIO is added to both combos in the same order, so either signatory slot can
            ' pick any representative, and an item's index matches its row in DS_UpolnomRID.
            For i = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                cmbFIOUpolnomR1.Items.Add(DS_UpolnomRID.Tables(0).Rows(i).Item("FIO"))
                cmbFIOUpolnomR2.Items.Add(DS_UpolnomRID.Tables(0).Rows(i).Item("FIO"))
            Next
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT: " + Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

End Class
End Namespace
