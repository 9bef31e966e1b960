' Partial form code that loads reference data into the contract form's tabs, keeps read-only
' detail fields in step with combo-box choices, deletes the current record through a stored
' procedure, and moves focus between fields on Enter. The Fill routines run stored procedures
' through SqlDataAdapter on the shared gConString and close it in Finally on every path. Several
' of them load a form-level DataSet (DS_InPartner, DS_UpolnomRID, DS_UpolnomBID) and add one combo
' item per row, in row order. The SelectedIndexChanged handlers then read the row at the combo's
' SelectedIndex, so a Fill routine must run before its combo is used, and combo items must stay
' aligned with DataSet rows. The KeyDown handlers walk a fixed field chain, switching tab pages
' when the next field sits on another page.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

#Region " Инициализвция формы "

    ''' <summary>
    ''' Loads the resident identified by RESIDENT_ID_Saved and copies its type, name, address and
    ''' registration codes into the resident tab's text boxes; pFILL_REZERV decides whether tbRezerv
    ''' is overwritten with the TYPE column.
    ''' </summary>
    Private Sub FillTabResidentRekvizit(ByVal pFILL_REZERV As Boolean)
        Dim resRow As DataRow
        Dim dsRes As New DataSet
        Try
            'ищем участника ВЭД
            Dim sqlComm As New SqlDataAdapter("EXECUTE U_RESIDENTS_SEL_BY_ID @RESIDENT_ID = @RESIDENT_ID", gConString)
            sqlComm.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            sqlComm.Fill(dsRes)
            ' An empty result shows the error and leaves every text box as it was; the Finally
            ' block below still runs and closes the connection.
            If dsRes.Tables(0).Rows.Count <= 0 Then
                MsgError("Информация об Участнике ВЭД не найдена. Закройте приложение и запустите его заново.", Me.Text)
                Exit Sub
            End If
            ' Only the first returned row is used; any further rows are ignored.
            resRow = dsRes.Tables(0).Rows(0)

            'Тип участника ВЭД
            If pFILL_REZERV = True Then
                tbRezerv.Text = Trim(resRow("TYPE"))
            End If

            'Имя участника ВЭД
            If IsDBNull(resRow("NAMER")) Then
                tbNameR.Text = ""
            Else
                tbNameR.Text = Trim(resRow("NAMER"))
            End If

            If IsDBNull(resRow("SUB")) Then
                tbSub.Text = ""
            Else
                tbSub.Text = Trim(resRow("SUB"))
            End If

            'Область
            If IsDBNull(resRow("REGION")) Then
                tbRegion.Text = ""
            Else
                tbRegion.Text = Trim(resRow("REGION"))
            End If

            'Населенный пункт
            If IsDBNull(resRow("CITY")) Then
                tbCity.Text = ""
            Else
                tbCity.Text = Trim(resRow("CITY"))
            End If

            'Пункт НП
            If IsDBNull(resRow("PUNKT")) Then
                tbPunkt.Text = ""
            Else
                tbPunkt.Text = Trim(resRow("PUNKT"))
            End If

            'Улица(проспект, переулок)
            If IsDBNull(resRow("STREET")) Then
                tbStreet.Text = ""
            Else
                tbStreet.Text = Trim(resRow("STREET"))
            End If

            'Дом
            If IsDBNull(resRow("HOUSE")) Then
                tbHouse.Text = ""
            Else
                tbHouse.Text = Trim(resRow("HOUSE"))
            End If

            'Корпус
            If IsDBNull(resRow("KORPUS")) Then
                tbKorpus.Text = ""
            Else
                tbKorpus.Text = Trim(resRow("KORPUS"))
            End If

            'Офис
            If IsDBNull(resRow("OFFICE")) Then
                tbOffice.Text = ""
            Else
                tbOffice.Text = Trim(resRow("OFFICE"))
            End If

            'ОГРН
            If IsDBNull(resRow("OGRN")) Then
                tbOGRN.Text = ""
            Else
                tbOGRN.Text = Trim(resRow("OGRN"))
            End If

            'ИНН
            If IsDBNull(resRow("INN")) Then
                tbINN.Text = ""
            Else
                tbINN.Text = Trim(resRow("INN"))
            End If

            'КПП
            If IsDBNull(resRow("KPP")) Then
                tbKPP.Text = ""
            Else
                tbKPP.Text = Trim(resRow("KPP"))
            End If

        Catch ex As Exception
            ' Any failure, such as a connection error or a missing column, is reported here
            ' instead of propagating; fields assigned before the failure keep their new values.
            MsgError("Ошибка при выполнении хранимой процедуры U_RESIDENTS_SEL_BY_ID: " & vbNewLine & ex.Message.ToString(), "Сообщение об ошибке")
        Finally
            ' Runs after a normal finish, an early Exit Sub or a caught exception alike.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the list of foreign partners into DS_InPartner and shows one trimmed NAMEP per row
    ''' in cmbListInPartner.
    ''' </summary>
    Private Sub FillTabIn_PartnerRekvizit()
        Dim I As Integer

        Try

            ' Both the combo and the DataSet are cleared together, so a reload restarts items and
            ' rows from index 0 and they keep the same positions.
            cmbListInPartner.Items.Clear()
            DS_InPartner.Clear()

            Dim sqlComm As New SqlDataAdapter("EXECUTE U_IN_PART_SELECT", gConString)
            ' The rows land in a table named "U_IN_PART", but later code reaches it as Tables(0),
            ' the first table in the DataSet.
            sqlComm.Fill(DS_InPartner, "U_IN_PART")
            If DS_InPartner.Tables(0).Rows.Count <= 0 Then Exit Sub

            For I = 0 To DS_InPartner.Tables(0).Rows.Count - 1
                cmbListInPartner.Items.Add(Trim(DS_InPartner.Tables(0).Rows(I)("NAMEP")))
            Next

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_SELECT: " & vbNewLine & ex.Message.ToString(), "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Clears both resident signatory slots, then fills their name combos with the authorised
    ''' persons of resident RESIDENT_ID_Saved, loaded into DS_UpolnomRID.
    ''' </summary>
    Private Sub FillTabPodpisi()
        Dim I As Integer

        ' Resetting happens before the query, so a failed query or an empty list leaves both slots
        ' blank rather than holding the previous resident's data.
        tbDOLUpolnomR1.Text = ""
        cmbFIOUpolnomR1.Items.Clear()
        cmbFIOUpolnomR1.Text = ""
        tbDatePodpisiR1.Text = ""

        tbDOLUpolnomR2.Text = ""
        cmbFIOUpolnomR2.Items.Clear()
        cmbFIOUpolnomR2.Text = ""
        tbDatePodpisiR2.Text = ""

        Try

            Dim sqlComm As New SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT @RESIDENT_ID = @RESIDENT_ID", gConString)
            sqlComm.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            DS_UpolnomRID.Clear()
            sqlComm.Fill(DS_UpolnomRID, "U_UPOLNOMR")
            If DS_UpolnomRID.Tables(0).Rows.Count <= 0 Then Exit Sub

            For I = 0 To DS_UpolnomRID.Tables(0).Rows.Count - 1
                cmbFIOUpolnomR1.Items.Add(DS_UpolnomRID.Tables(0).Rows(I)("FIO"))
                cmbFIOUpolnomR2.Items.Add(DS_UpolnomRID.Tables(0).Rows(I)("FIO"))
            Next

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT: " & vbNewLine & ex.Message.ToString(), Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the bank signatory slot, then fills cmbFIOUpolnomB with the authorised persons of the
    ''' bank selected in cmbBanks, kept in DS_UpolnomBID.
    ''' </summary>
    Private Sub FillTabPodpisi_FromBank()
        Dim I As Integer

        tbDOLUpolnomB.Text = ""
        cmbFIOUpolnomB.Items.Clear()
        cmbFIOUpolnomB.Text = ""
        tbDatePodpisiB.Text = ""

        ' With no bank selected the slot stays empty and no query runs.
        If cmbBanks.SelectedIndex < 0 Then Exit Sub

        Try

            Dim sqlComm As New SqlDataAdapter("EXECUTE U_UPOLNOMB_SELECT @BANK_ID  = @BANK_ID", gConString)
            ' BANK_ID comes from the DS_Banks row at cmbBanks.SelectedIndex, so this relies on
            ' cmbBanks items matching DS_Banks.Tables(0) rows position by position; the value is
            ' trimmed before it is sent.
            sqlComm.SelectCommand.Parameters.AddWithValue("@BANK_ID", Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID")))
            DS_UpolnomBID.Clear()
            sqlComm.Fill(DS_UpolnomBID, "U_UPOLNOMB")
            If DS_UpolnomBID.Tables(0).Rows.Count <= 0 Then Exit Sub

            For I = 0 To DS_UpolnomBID.Tables(0).Rows.Count - 1
                cmbFIOUpolnomB.Items.Add(DS_UpolnomBID.Tables(0).Rows(I)("FIO"))
            Next

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMB_SELECT: " & vbNewLine & ex.Message.ToString(), Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the first character of the chosen contract code text into tbKodContract; for an item
    ''' "2 ..." the box gets "2", and a blank selection leaves the box unchanged.
    ''' </summary>
    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        If cmbKodContract.Text.Trim.Length > 0 Then
            tbKodContract.Text = Mid(cmbKodContract.Text, 1, 1)
        End If
    End Sub

    ''' <summary>
    ''' Shows the chosen partner's name, country name (NAMES) and country code (KODS) from the
    ''' DS_InPartner row at the same index as the combo item.
    ''' </summary>
    Private Sub cmbListInPartner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbListInPartner.SelectedIndexChanged
        Dim RowInd As Integer

        RowInd = cmbListInPartner.SelectedIndex
        ' A negative index, which occurs when nothing is selected (for example after the items are
        ' cleared), would fail as a row index, so the handler stops.
        If RowInd < 0 Then Exit Sub

        'NAMEP
        tbNameP.Text = cmbListInPartner.Text.Trim

        'NAMES
        If IsDBNull(DS_InPartner.Tables(0).Rows(RowInd)("NAMES")) Then
            tbCountry.Text = ""
        Else
            tbCountry.Text = Trim(DS_InPartner.Tables(0).Rows(RowInd)("NAMES"))
        End If

        'KODS
        If IsDBNull(DS_InPartner.Tables(0).Rows(RowInd)("KODS")) Then
            tbKod.Text = ""
        Else
            tbKod.Text = Trim(DS_InPartner.Tables(0).Rows(RowInd)("KODS"))
        End If
    End Sub

    ''' <summary>
    ''' Shows the position (DOL) of the chosen bank signatory from the matching DS_UpolnomBID row;
    ''' DBNull gives an empty box.
    ''' </summary>
    Private Sub cmbFIOUpolnomB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomB.SelectedIndexChanged
        Dim RowInd As Integer

        RowInd = cmbFIOUpolnomB.SelectedIndex
        If RowInd < 0 Then Exit Sub

        'DOL
        If IsDBNull(DS_UpolnomBID.Tables(0).Rows(RowInd)("DOL")) Then
            tbDOLUpolnomB.Text = ""
        Else
            tbDOLUpolnomB.Text = Trim(DS_UpolnomBID.Tables(0).Rows(RowInd)("DOL"))
        End If
    End Sub

    ''' <summary>
    ''' Shows the position (DOL) of the first resident signatory from the matching DS_UpolnomRID
    ''' row; DBNull gives an empty box.
    ''' </summary>
    Private Sub cmbFIOUpolnomR1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFIOUpolnomR1.SelectedIndexChanged
        Dim RowInd As Integer

        RowInd = cmbFIOUpolnomR1.SelectedIndex
        If RowInd < 0 Then Exit Sub

        'DOL
        If IsDBNull(DS_UpolnomRID.Tables(0).Rows(RowInd)("DOL")) Then
            tbDOLUpolnomR1.Text = ""
        Else
            tbDOLUpolnomR1.Text = Trim(DS_UpolnomRID.Tables(0).Rows(RowInd)("DOL"))
        End If
    End Sub

#End Region

#Region " Вкладка Основные реквизиты "

    ''' <summary>
    ''' Looks up the name of the contract currency code picked from the list and shows it next to
    ''' the code.
    ''' </summary>
    Private Sub cmbKVALK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKVALK.SelectedIndexChanged
        Dim iRC As Integer
        Dim sNameValw As String

        ' A return of 0 means the lookup filled sNameValw; any other code clears the name, so an
        ' unknown code never leaves an old name on screen.
        iRC = VALW_GetName(Trim(cmbKVALK.Text), sNameValw)
        If iRC = 0 Then
            tbNameValw.Text = sNameValw
        Else
            tbNameValw.Text = ""
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Asks for confirmation, then deletes the record through U_PS_DELETE and turns the procedure's
    ''' return code into a message. Because the method is Shared, it uses only shared values
    ''' (RESIDENT_ID_Saved, ID_Saved, gAppUserName) and can be called without a form instance.
    ''' </summary>
    Public Shared Sub DeletePS_Contract()
        Dim sqlComm As SqlDataAdapter
        Dim dsRes As New DataSet
        Dim RC As Integer

        ' DefaultButton2 makes Cancel the default, so pressing Enter in the dialog does not delete
        ' anything.
        If MsgBox("Вы действительно хотите удалить Паспорт сделки?", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Удаление Паспорта сделки") = MsgBoxResult.Ok Then
            Try
                ' @RC is passed as the literal 0; the result code is read back from the
                ' procedure's result set, not from an output parameter.
                sqlComm = New SqlDataAdapter("EXECUTE U_PS_DELETE  @RESIDENT_ID = @RESIDENT_ID, @PS_ID       = @PS_ID, @USER_ID     = @USER_ID, @RC          = 0", gConString)
                sqlComm.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
                sqlComm.SelectCommand.Parameters.AddWithValue("@PS_ID", ID_Saved)
                sqlComm.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)
                sqlComm.Fill(dsRes)
                ' The code is taken from column RC of the first row; if the procedure returns no
                ' rows, Rows(0) throws and the Catch below reports it.
                RC = CInt(dsRes.Tables(0).Rows(0)("RC"))
                ' Codes 10 to 168 report a failure while deleting one kind of related data; codes
                ' 410 to 470 report that deletion is refused because dependent documents or
                ' payments exist.
                Select Case RC
                    Case 10
                        MsgError("Ошибка при удалении Паспорта сделки.", "Удаление Паспорта сделки")
                    Case 100
                        MsgError("Ошибка при регистрации события.", "Удаление Паспорта сделки")
                    Case 110
                        MsgError("Ошибка при удалении разрешений.", "Удаление Паспорта сделки")
                    Case 111
                        MsgError("Ошибка при удалении ссылок на графические образы документов.", "Удаление Паспорта сделки")
                    Case 115
                        MsgError("Ошибка при удалении изменений задолженности.", "Удаление Паспорта сделки")
                    Case 120
                        MsgError("Ошибка при удалении графиков платежей.", "Удаление Паспорта сделки")
                    Case 130
                        MsgError("Ошибка при удалении графиков возвратов.", "Удаление Паспорта сделки")
                    Case 140
                        MsgError("Ошибка при удалении займов.", "Удаление Паспорта сделки")
                    Case 150
                        MsgError("Ошибка при удалении транша.", "Удаление Паспорта сделки")
                    Case 160
                        MsgError("Ошибка при удалении обеспечения.", "Удаление Паспорта сделки")
                    Case 161
                        MsgError("Ошибка при удалении кредита.", "Удаление Паспорта сделки")
                    Case 162
                        MsgError("Ошибка при удалении исполнения.", "Удаление Паспорта сделки")
                    Case 163
                        MsgError("Ошибка при удалении информации о переводах ПС.", "Удаление Паспорта сделки")
                    Case 164
                        MsgError("Ошибка при удалении информации о переоформлении ПС.", "Удаление Паспорта сделки")
                    Case 165
                        MsgError("Ошибка при удалении информации Раздела IV.I ВБК.", "Удаление Паспорта сделки")
                    Case 166
                        MsgError("Ошибка при удалении информации Раздела IV.II ВБК.", "Удаление Паспорта сделки")
                    Case 167
                        MsgError("Ошибка при удалении информации других банков Раздела IV.I ВБК для переводного ПС.", "Удаление Паспорта сделки")
                    Case 168
                        MsgError("Ошибка при удалении информации других банков Раздела IV.II ВБК для переводного ПС.", "Удаление Паспорта сделки")
                    Case 410
                        MsgError("ПС удалить нельзя, так как существуют справки о подтверждающих документах.", "Удаление Паспорта сделки")
                    Case 420
                        MsgError("ПС удалить нельзя, так как существуют справки о валютных операциях.", "Удаление Паспорта сделки")
                    Case 430
                        MsgError("ПС удалить нельзя, так как существуют справки о поступлении валюты РФ.", "Удаление Паспорта сделки")
                    Case 450
                        MsgError("ПС удалить нельзя, так как существуют платежи.", "Удаление Паспорта сделки")
                    Case 460
                        MsgError("ПС удалить нельзя, так как существуют платежи ВБК (переводной ПС).", "Удаление Паспорта сделки")
                    Case 470
                        MsgError("ПС удалить нельзя, так как существуют подтверждающие документы ВБК (переводной ПС).", "Удаление Паспорта сделки")
                    Case 0
                        ' On success the record list grid is reloaded and the main form's combo is
                        ' refreshed with the current id from GetCurPS_ID before the confirmation
                        ' is shown.
                        FrmListPS.Load_Grid(0)
                        FrmMain.Load_CmbPS(GetCurPS_ID())
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление Паспорта сделки")
                    Case Else
                        ' Any code not listed, for example 999, is shown with its number so it can
                        ' be added to this list.
                        MsgError("Необработанный код возврата процедуры U_PS_DELETE: " & RC.ToString, "Сообщение для программиста")
                End Select
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_DELETE: " & vbNewLine & ex.Message.ToString(), "Удаление Паспорта сделки")
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Closes the form when btnExit is clicked.
    ''' </summary>
    Private Sub cmbExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Enter in the contract code combo moves straight to tbD_PS.
    ''' </summary>
    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_PS.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Activates the number box whenever it receives focus.
    ''' </summary>
    Private Sub tbN_PS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS.GotFocus
        tbN_PS.Select()
    End Sub

    ''' <summary>
    ''' Marks the key as handled and moves to the next control in tab order: forward, tab stops
    ''' only, nested containers included, wrapping to the first control after the last.
    ''' </summary>
    Private Sub tbN_PS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The contract details tab is selected first because a control on a hidden tab page cannot
    ''' take focus; otherwise tbN_KONTR.Focus would have no effect.
    ''' </summary>
    Private Sub cmbListInPartner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbListInPartner.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabPS_Contract.SelectedTab = TabContractRekvizit
            tbN_KONTR.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Dropping the selection on entry leaves the caret in place, so typing does not replace the
    ''' whole text; the other GotFocus handlers below do the same for their fields.
    ''' </summary>
    Private Sub tbN_KONTR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_KONTR.GotFocus
        tbN_KONTR.SelectionLength = 0
    End Sub

    Private Sub tbN_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_KONTR.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_KONTR.Focus()
        End If
    End Sub

    Private Sub tbD_KONTR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.GotFocus
        tbD_KONTR.SelectionLength = 0
    End Sub

    Private Sub tbD_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_KONTR.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbKVALK.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter or Tab repeats the currency name lookup, so a code typed rather than picked from the
    ''' list is also resolved before focus moves on to tbSUMK.
    ''' </summary>
    Private Sub cmbKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKVALK.KeyDown
        Dim iRC As Integer
        Dim sNameValw As String

        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            iRC = VALW_GetName(Trim(cmbKVALK.Text), sNameValw)
            If iRC = 0 Then
                tbNameValw.Text = sNameValw
            Else
                tbNameValw.Text = ""
            End If
            tbSUMK.Focus()
        End If
    End Sub

    Private Sub tbSUMK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.GotFocus
        tbSUMK.SelectionLength = 0
    End Sub

    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_END.Focus()
        End If
    End Sub

    Private Sub tbD_END_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.GotFocus
        tbD_END.SelectionLength = 0
    End Sub

    Private Sub tbD_END_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_END.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbR3_G7.Focus()
        End If
    End Sub

    Private Sub tbR3_G7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.GotFocus
        tbR3_G7.SelectionLength = 0
    End Sub

    Private Sub tbR3_G7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbR3_G7.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbF1_R3_G8.Focus()
        End If
    End Sub

    Private Sub tbN_RAZR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_RAZR.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_RAZR.Focus()
        End If
    End Sub

    Private Sub tbD_RAZR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_RAZR.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUM_RAZR.Focus()
        End If
    End Sub

    Private Sub tbSUM_RAZR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RAZR.GotFocus
        tbSUM_RAZR.SelectionLength = 0
    End Sub

    Private Sub tbSUM_RAZR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_RAZR.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_END_RAZR.Focus()
        End If
    End Sub

    Private Sub tbN_PS_DR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_DR.GotFocus
        tbN_PS_DR.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter in the last field of this page switches to the additional information tab before
    ''' focusing cmbTYPE_DOC_PRED there, since hidden controls cannot take focus.
    ''' </summary>
    Private Sub tbN_PS_DR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS_DR.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabPS_Contract.SelectedTab = TabDopInformation
            cmbTYPE_DOC_PRED.Focus()
        End If
    End Sub

    Private Sub tbN_PS_MOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_MOD.GotFocus
        tbN_PS_MOD.SelectionLength = 0
    End Sub

    Private Sub tbN_PS_MOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_PS_MOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_PS_MOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.GotFocus
        tbD_PS_MOD.SelectionLength = 0
    End Sub

    Private Sub tbD_PS_MOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PS_MOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_CLOSE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.GotFocus
        tbD_CLOSE.SelectionLength = 0
    End Sub

    Private Sub tbD_CLOSE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_CLOSE.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbO_CLOSE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbO_CLOSE.GotFocus
        cmbO_CLOSE.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Goes to tbNPP_PS_PEREVOD when it is enabled; otherwise that field is skipped and focus goes
    ''' to tbN_PS_MOD on the TabPS_MOD page, which is selected first.
    ''' </summary>
    Private Sub cmbO_CLOSE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbO_CLOSE.KeyDown
        If e.KeyCode = Keys.Enter Then
            If tbNPP_PS_PEREVOD.Enabled Then
                tbNPP_PS_PEREVOD.Focus()
            Else
                TabPS_Contract.SelectedTab = TabPS_MOD
                tbN_PS_MOD.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter leads through the signatory fields in order: bank name, bank date, then the first
    ''' resident signatory's position, name and date, then the second one's.
    ''' </summary>
    Private Sub cmbFIOUpolnomB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomB.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbDatePodpisiB.Focus()
        End If
    End Sub

    Private Sub tbDatePodpisiB_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiB.GotFocus
        tbDatePodpisiB.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' From the bank signature date, Enter jumps to the first resident signatory's position.
    ''' </summary>
    Private Sub tbDatePodpisiB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDatePodpisiB.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbDOLUpolnomR1.Focus()
        End If
    End Sub

    Private Sub cmbFIOUpolnomR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbDatePodpisiR1.Focus()
        End If
    End Sub

    Private Sub tbDatePodpisiR1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR1.GotFocus
        tbDatePodpisiR1.SelectionLength = 0
    End Sub

    Private Sub tbDatePodpisiR1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDatePodpisiR1.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbDOLUpolnomR2.Focus()
        End If
    End Sub

    Private Sub tbDOLUpolnomR2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDOLUpolnomR2.GotFocus
        tbDOLUpolnomR2.SelectionLength = 0
    End Sub

    Private Sub tbDOLUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDOLUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbFIOUpolnomR2.Focus()
        End If
    End Sub

    Private Sub cmbFIOUpolnomR2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFIOUpolnomR2.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbDatePodpisiR2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The second resident signatory's date is the end of this chain; it only drops the selection
    ''' on entry and defines no Enter move.
    ''' </summary>
    Private Sub tbDatePodpisiR2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR2.GotFocus
        tbDatePodpisiR2.SelectionLength = 0
    End Sub

End Class
End Namespace
