' Fills the contract form's resident, foreign-partner and signer tabs from stored procedures,
' reacts to picks in the lookup combo boxes, deletes a contract passport, and moves keyboard focus
' from field to field. Each Fill method runs a procedure through a SqlDataAdapter on the shared
' gConString, keeps the rows in a form-level DataSet and adds one combo item per row, in row
' order. The SelectedIndexChanged handlers then use the combo's SelectedIndex as a row number in
' that DataSet, so the Fill method must run first and combo items and rows must stay aligned.
' Every database call closes gConString in its Finally block.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Contract
    Inherits System.Windows.Forms.Form

    '*****************************************************************
    '****************  Private Sub/Function  *************************

    Private Sub FillTabResidentRekvizit()
        ' Loads one resident's details, looked up by RESIDENT_ID_Saved, into the requisites text
        ' boxes. Only the first row of the first result set is read; any further rows are ignored.
        Dim daResident As SqlDataAdapter

        Dim ds As New DataSet

        Dim j As Integer

        Try
            ' The ID goes into the EXECUTE text through ToString, so RESIDENT_ID_Saved must be set
            ' before this runs. Fill puts the procedure's first result set in ds.Tables(0).
            daResident = New SqlDataAdapter("EXECUTE U_RESIDENTS_SEL_BY_ID" & _
                                           " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString, gConString)
            daResident.Fill(ds)

            ' An empty result shows a restart message and leaves every text box as it was. A
            ' thrown exception, such as a column name the result lacks, goes to the Catch below.
            If ds.Tables(0).Rows.Count > 0 Then

                'Наименование
                If IsDBNull(ds.Tables(0).Rows(0).Item("NAMER")) Then
                    ' Every column below follows one rule: DBNull clears the box, and any other
                    ' value is cast to String and trimmed, so a padded value such as "ABC   "
                    ' appears as "ABC".
                    Me.tbNameR.Text = ""
                Else
                    Me.tbNameR.Text = Trim(CType(ds.Tables(0).Rows(0).Item("NAMER"), String))
                End If

                'Код субъекта РФ
                If IsDBNull(ds.Tables(0).Rows(0).Item("SUB")) Then
                    Me.tbSub.Text = ""
                Else
                    Me.tbSub.Text = Trim(CType(ds.Tables(0).Rows(0).Item("SUB"), String))
                End If

                'Регион
                If IsDBNull(ds.Tables(0).Rows(0).Item("REGION")) Then
                    Me.tbRegion.Text = ""
                Else
                    Me.tbRegion.Text = Trim(CType(ds.Tables(0).Rows(0).Item("REGION"), String))
                End If

                'Город
                If IsDBNull(ds.Tables(0).Rows(0).Item("CITY")) Then
                    Me.tbCity.Text = ""
                Else
                    Me.tbCity.Text = Trim(CType(ds.Tables(0).Rows(0).Item("CITY"), String))
                End If

                'Населенный пункт
                If IsDBNull(ds.Tables(0).Rows(0).Item("PUNKT")) Then
                    Me.tbPunkt.Text = ""
                Else
                    Me.tbPunkt.Text = Trim(CType(ds.Tables(0).Rows(0).Item("PUNKT"), String))
                End If

                'Улица
                If IsDBNull(ds.Tables(0).Rows(0).Item("STREET")) Then
                    Me.tbStreet.Text = ""
                Else
                    Me.tbStreet.Text = Trim(CType(ds.Tables(0).Rows(0).Item("STREET"), String))
                End If

                'Дом (владение)
                If IsDBNull(ds.Tables(0).Rows(0).Item("HOUSE")) Then
                    Me.tbHouse.Text = ""
                Else
                    Me.tbHouse.Text = Trim(CType(ds.Tables(0).Rows(0).Item("HOUSE"), String))
                End If

                'Корпус (строение)
                If IsDBNull(ds.Tables(0).Rows(0).Item("KORPUS")) Then
                    Me.tbKorpus.Text = ""
                Else
                    Me.tbKorpus.Text = Trim(CType(ds.Tables(0).Rows(0).Item("KORPUS"), String))
                End If

                'Квартира (офис)
                If IsDBNull(ds.Tables(0).Rows(0).Item("OFFICE")) Then
                    Me.tbOffice.Text = ""
                Else
                    Me.tbOffice.Text = Trim(CType(ds.Tables(0).Rows(0).Item("OFFICE"), String))
                End If

                'Основной государственный номер
                If IsDBNull(ds.Tables(0).Rows(0).Item("OGRN")) Then
                    Me.tbOGRN.Text = ""
                Else
                    Me.tbOGRN.Text = Trim(CType(ds.Tables(0).Rows(0).Item("OGRN"), String))
                End If

                'Регистрационный номер
                If IsDBNull(ds.Tables(0).Rows(0).Item("DGR")) Then
                    Me.tbDGR.Text = ""
                Else
                    ' DGR is the only column treated as a date. It is cast to Date and formatted
                    ' as dd.MM.yyyy, so day 5 of month 3 shows as 05.03 followed by the four-digit
                    ' year. A value that is not a date makes the cast throw, and the Catch reports
                    ' it.
                    Me.tbDGR.Text = Format(CType(ds.Tables(0).Rows(0).Item("DGR"), Date), "dd.MM.yyyy")
                End If

                'ИНН
                If IsDBNull(ds.Tables(0).Rows(0).Item("INN")) Then
                    Me.tbINN.Text = ""
                Else
                    Me.tbINN.Text = Trim(CType(ds.Tables(0).Rows(0).Item("INN"), String))
                End If

                'КПП
                If IsDBNull(ds.Tables(0).Rows(0).Item("KPP")) Then
                    Me.tbKPP.Text = ""
                Else
                    Me.tbKPP.Text = Trim(CType(ds.Tables(0).Rows(0).Item("KPP"), String))
                End If

            Else
                ' Exit Sub still passes through Finally, so the connection is closed on this path
                ' too.
                MsgError("Информация об Участнике ВЭД не найдена. Закройте приложение и запустите его заново.", Me.Text)
                Exit Sub
            End If

        Catch exc As Exception
            ' Chr(13) & Chr(10) puts the exception text on its own line under the procedure name.
            MsgError("Ошибка при выполнении хранимой процедуры U_RESIDENTS_SEL_BY_ID: " & Chr(13) & Chr(10) _
                      & exc.Message.ToString, "Сообщение об ошибке")
        Finally
            ' Runs after success, after the empty-result exit and after an error, so gConString
            ' ends up closed in every case.
            gConString.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds the foreign-partner list. DS_InPartner keeps the rows for
    ''' cmbListInPartner_SelectedIndexChanged, and combo item i is the trimmed NAMEP of row i.
    ''' </summary>
    Private Sub FillTabIn_PartnerRekvizit()
        Dim daInPart As SqlDataAdapter

        Dim ds As New DataSet

        Dim i As Integer

        Try
            ' Both the combo and the DataSet are cleared first. Repeated calls then do not append
            ' a second copy of the list, and row numbers restart at 0 to match the new items.
            Me.cmbListInPartner.Items.Clear()
            Me.DS_InPartner.Clear()

            daInPart = New SqlDataAdapter("EXECUTE U_IN_PART_SELECT", gConString)
            ' Rows are filled into the table named U_IN_PART, while the code below reads
            ' Tables(0), so DS_InPartner is expected to hold that table first.
            daInPart.Fill(Me.DS_InPartner, "U_IN_PART")

            If Me.DS_InPartner.Tables(0).Rows.Count > 0 Then

                ' A DBNull NAMEP makes the String cast throw. The Catch then reports it, and the
                ' combo keeps only the names added before that row.
                For i = 0 To Me.DS_InPartner.Tables(0).Rows.Count - 1
                    'Список на Iн. партн-Названия
                    Me.cmbListInPartner.Items.Add(Trim(CType(Me.DS_InPartner.Tables(0).Rows(i).Item("NAMEP"), String)))
                Next

            End If

        Catch exc As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_SELECT: " & Chr(13) & Chr(10) _
                      & exc.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try

    End Sub


    'Подготовка вкладки <Подписи>
    Private Sub FillTabPodpisi()
        ' Prepares the signatures tab for two resident signers. Their position, name and date
        ' boxes are reset, then both name combos receive the same FIO list from DS_UpolnomRID, so
        ' index k means row k in either combo.
        Dim daUpolnomR As SqlDataAdapter

        Dim ds As New DataSet

        Dim ki As Integer

        ' Resetting before the query means these boxes stay empty even when the procedure fails or
        ' returns no rows.
        Me.tbDOLUpolnomR1.Text = ""
        Me.cmbFIOUpolnomR1.Items.Clear()
        Me.cmbFIOUpolnomR1.Text = ""
        Me.tbDatePodpisiR1.Text = ""

        Me.tbDOLUpolnomR2.Text = ""
        Me.cmbFIOUpolnomR2.Items.Clear()
        Me.cmbFIOUpolnomR2.Text = ""
        Me.tbDatePodpisiR2.Text = ""

        Try
            daUpolnomR = New SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT @RESIDENT_ID = " & Me.RESIDENT_ID_Saved.ToString, gConString)
            ' DS_UpolnomRID is cleared just before Fill so its rows line up with the freshly
            ' cleared combo items.
            Me.DS_UpolnomRID.Clear()
            daUpolnomR.Fill(Me.DS_UpolnomRID, "U_UPOLNOMR")

            If Me.DS_UpolnomRID.Tables(0).Rows.Count > 0 Then

                For ki = 0 To Me.DS_UpolnomRID.Tables(0).Rows.Count - 1
                    ' FIO is added as the raw field value, without Trim or a DBNull check, unlike
                    ' the partner list.
                    cmbFIOUpolnomR1.Items.Add(Me.DS_UpolnomRID.Tables(0).Rows(ki).Item("FIO"))
                    cmbFIOUpolnomR2.Items.Add(Me.DS_UpolnomRID.Tables(0).Rows(ki).Item("FIO"))
                Next

            End If

        Catch exc As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT: " & Chr(13) & Chr(10) _
                    & exc.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub


    'Подготовка вкладки <Подписи-От банка>
    Private Sub FillTabPodpisi_FromBank()
        ' Fills the bank-signer combo for the bank chosen in cmbBanks. The signer rows stay in
        ' DS_UpolnomBID for cmbFIOUpolnomB_SelectedIndexChanged.
        Dim daUpolnomB As SqlDataAdapter

        Dim ds As New DataSet

        Dim ki As Integer

        tbDOLUpolnomB.Text = ""
        cmbFIOUpolnomB.Items.Clear()
        cmbFIOUpolnomB.Text = ""
        tbDatePodpisiB.Text = ""

        ' With no bank chosen, SelectedIndex is -1. Nothing is queried, and the bank-signer boxes
        ' stay cleared.
        If Me.cmbBanks.SelectedIndex >= 0 Then
            Try
                daUpolnomB = _
                     New SqlDataAdapter("EXECUTE U_UPOLNOMB_SELECT @BANK_ID  = @BANK_ID", gConString)
                ' BANK_ID is read from the DS_Banks row at the combo's index, so DS_Banks rows
                ' must be in the same order as cmbBanks items. The trimmed value reaches the
                ' procedure as the ADO.NET parameter @BANK_ID.
                daUpolnomB.SelectCommand.Parameters.Add(New SqlParameter("@BANK_ID", Trim(CType(Me.DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("BANK_ID"), String))))
                ' Cleared right before Fill so that row k again matches combo item k.
                DS_UpolnomBID.Clear()
                daUpolnomB.Fill(Me.DS_UpolnomBID, "U_UPOLNOMB")

                If Me.DS_UpolnomBID.Tables(0).Rows.Count > 0 Then
                    For ki = 0 To Me.DS_UpolnomBID.Tables(0).Rows.Count - 1
                        Me.cmbFIOUpolnomB.Items.Add(Me.DS_UpolnomBID.Tables(0).Rows(ki).Item("FIO"))
                    Next
                End If

            Catch exc As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMB_SELECT: " & Chr(13) & Chr(10) _
                        & exc.Message.ToString, Me.Text)
            Finally
                gConString.Close()
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Copies the leading character of the chosen contract code into tbKodContract.
    ''' </summary>
    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As Object, _
                                                    ByVal e As System.EventArgs) _
                                                    Handles cmbKodContract.SelectedIndexChanged


        If Me.cmbKodContract.Text.Trim.Length > 0 Then

            ' Mid is 1-based, so Mid(text, 1, 1) is the first character: a text starting with 2
            ' puts 2 in the box. The Trim check only rules out a blank text; it does not strip the
            ' character that gets copied.
            Me.tbKodContract.Text = Mid(Me.cmbKodContract.Text, 1, 1)
        End If


    End Sub

    ''' <summary>
    ''' Shows the chosen partner's name, country and code. The selected index is used directly as a
    ''' row number in DS_InPartner, which FillTabIn_PartnerRekvizit filled in combo order.
    ''' </summary>
    Private Sub cmbListInPartner_SelectedIndexChanged(ByVal sender As Object, _
                                                      ByVal e As System.EventArgs) _
                                                      Handles cmbListInPartner.SelectedIndexChanged
        Dim kod As Integer

        ' SelectedIndex is -1 when nothing is selected, for example right after Items.Clear, so
        ' the guard skips the row lookup.
        kod = Me.cmbListInPartner.SelectedIndex

        If kod >= 0 Then

            ' The name is taken from the combo text; country and code come from the matching row.
            Me.tbNameP.Text = Me.cmbListInPartner.Text.Trim()

            'Страна
            If IsDBNull(Me.DS_InPartner.Tables(0).Rows(kod).Item("NAMES")) Then
                ' NAMES and KODS each become an empty box on DBNull and a trimmed string
                ' otherwise.
                Me.tbCountry.Text = ""
            Else
                Me.tbCountry.Text = Trim(Me.DS_InPartner.Tables(0).Rows(kod).Item("NAMES"))
            End If

            'Код
            If IsDBNull(Me.DS_InPartner.Tables(0).Rows(kod).Item("KODS")) Then
                Me.tbKod.Text = ""
            Else
                Me.tbKod.Text = Trim(Me.DS_InPartner.Tables(0).Rows(kod).Item("KODS"))
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows the chosen bank signer's position (DOL) from row k of DS_UpolnomBID, which
    ''' FillTabPodpisi_FromBank filled in the same order as the combo.
    ''' </summary>
    Private Sub cmbFIOUpolnomB_SelectedIndexChanged(ByVal sender As Object, _
                                                    ByVal e As System.EventArgs) _
                                                    Handles cmbFIOUpolnomB.SelectedIndexChanged
        Dim k As Integer

        k = Me.cmbFIOUpolnomB.SelectedIndex

        ' With no selection (-1), the position box keeps whatever it held.
        If k >= 0 Then
            If IsDBNull(Me.DS_UpolnomBID.Tables(0).Rows(k).Item("DOL")) Then
                Me.tbDOLUpolnomB.Text = ""
            Else
                Me.tbDOLUpolnomB.Text = Trim(Me.DS_UpolnomBID.Tables(0).Rows(k).Item("DOL"))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Does the same position lookup for the first resident signer, against DS_UpolnomRID. The
    ''' position box is left as it is when nothing is selected.
    ''' </summary>
    Private Sub cmbFIOUpolnomR1_SelectedIndexChanged(ByVal sender As Object, _
                                                     ByVal e As System.EventArgs) _
                                                     Handles cmbFIOUpolnomR1.SelectedIndexChanged
        Dim k As Integer

        k = Me.cmbFIOUpolnomR1.SelectedIndex

        If k >= 0 Then
            If IsDBNull(DS_UpolnomRID.Tables(0).Rows(k).Item("DOL")) Then
                Me.tbDOLUpolnomR1.Text = ""
            Else
                Me.tbDOLUpolnomR1.Text = Trim(DS_UpolnomRID.Tables(0).Rows(k).Item("DOL"))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resolves the currency code through VALW_GetName. A return of 0 shows the name it hands back
    ''' in namevalw; any other value clears tbNameValw.
    ''' </summary>
    Private Sub cmbKVALK_SelectedIndexChanged(ByVal sender As Object, _
                                              ByVal e As System.EventArgs) _
                                              Handles cmbKVALK.SelectedIndexChanged
        Dim ret As Integer
        Dim namevalw As String

        ret = VALW_GetName(Trim(Me.cmbKVALK.Text), namevalw)

        If ret = 0 Then
            'Наименование
            Me.tbNameValw.Text = namevalw
        Else
            Me.tbNameValw.Text = ""
        End If

    End Sub


    '***************************************************************
    ' Удаление Паспорта сделки
    '***************************************************************
    Public Shared Sub DeletePS_Contract()
        ' Asks for confirmation, runs U_PS_DELETE for the resident in RESIDENT_ID_Saved and the
        ' passport in ID_Saved, and turns the procedure's RC into a message. Being Shared, it
        ' works without a form instance, and it refreshes other forms only on success.
        Dim daSprav As SqlDataAdapter

        Dim ds As New DataSet

        Dim m As Integer

        Dim ret As Integer

        ' MsgBox returns 1 (vbOK) for OK and 2 for Cancel. vbDefaultButton2 makes Cancel the
        ' default button, so pressing Enter straight away deletes nothing.
        m = MsgBox("Вы действительно хотите удалить Паспорт сделки?", vbOKCancel + vbQuestion + vbDefaultButton2, "Удаление Паспорта сделки")

        If m = 1 Then
            Try
                ' @RC = 0 is passed as a literal argument. The outcome is read from column RC of
                ' the first row the procedure returns, and the user name is bound as a parameter.
                daSprav = New SqlDataAdapter("EXECUTE U_PS_DELETE " & _
                                             " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                             ", @PS_ID       = " & ID_Saved.ToString & _
                                             ", @USER_ID     = @USER_ID" & _
                                             ", @RC          = 0", gConString)
                ' Appending an empty string turns a Nothing user name into an empty string before
                ' it is bound.
                daSprav.SelectCommand.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName & ""))
                daSprav.Fill(ds)

                ' If the procedure returns no rows, Rows(0) throws and the Catch reports it.
                ret = ds.Tables(0).Rows(0).Item("RC")

                ' Codes 10 to 168 report a deletion step that failed, 410 to 470 a refusal because
                ' dependent records exist, 0 success, and anything else an unhandled code. For
                ' example, RC 450 shows that payments exist, and nothing is refreshed.
                Select Case ret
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
                        ' On success, the list grid and the main form's passport combo are
                        ' reloaded before the confirmation box appears.
                        Call FrmListPS.Load_Grid(0)
                        Call FrmMain.Load_CmbPS(GetCurPS_ID())
                        MsgBox("Изменения внесены в базу данных.", vbOKOnly + vbInformation, "Удаление Паспорта сделки")

                    Case Else
                        ' An unknown code is shown with its number so it can be checked against
                        ' the procedure's return codes.
                        MsgError("Необработанный код возврата процедуры U_PS_DELETE: " & ret.ToString, "Сообщение для программиста")

                End Select

            Catch exc As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_DELETE: " & Chr(13) & Chr(10) _
                          & exc.Message.ToString, "Удаление Паспорта сделки")
            Finally
                ' Closes the shared connection whether deletion succeeded, was refused or threw.
                gConString.Close()
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Bound to btnExit.Click despite its name. It only closes the form.
    ''' </summary>
    Private Sub cmbExit_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles btnExit.Click

        Me.Close()

    End Sub


    '******************************************************************************
    'Работа на вкладке <Паспорт сделки>
    '******************************************************************************

    '---->Код контракта
    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.KeyEventArgs) _
                                       Handles cmbKodContract.KeyDown

        ' Enter moves on to tbD_PS; every other key keeps its usual behaviour.
        If e.KeyCode = Keys.Enter Then
            Me.tbD_PS.Focus()
            Exit Sub
        End If

    End Sub


    Private Sub tbN_PS_GotFocus(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles tbN_PS.GotFocus

        ' Calls Select on the box itself each time it gains focus.
        Me.tbN_PS.Select()

    End Sub


    Private Sub tbN_PS_KeyDown(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.KeyEventArgs) _
                               Handles tbN_PS.KeyDown
        ' Enter jumps to the ChbPriz_Project check box.
        If e.KeyCode = Keys.Enter Then
            ChbPriz_Project.Focus()
            Exit Sub
        End If

    End Sub


    Private Sub cmbListInPartner_KeyDown(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.KeyEventArgs) _
                                         Handles cmbListInPartner.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The tab has to be selected first. A control on a tab page that is not showing is not
            ' visible, so calling Focus on tbN_KONTR would have no effect.
            With TabPS_Contract
                .SelectedTab = TabContractRekvizit
            End With
            Me.tbN_KONTR.Focus()
            Exit Sub
        End If
    End Sub


    Private Sub tbN_KONTR_GotFocus(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles tbN_KONTR.GotFocus
        ' Setting SelectionLength to 0 drops any selection when the box is entered, so typing does
        ' not replace the whole value. The other GotFocus handlers here do the same for their own
        ' boxes.
        Me.tbN_KONTR.SelectionLength = 0

    End Sub


    Private Sub tbN_KONTR_KeyDown(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.KeyEventArgs) _
                                  Handles tbN_KONTR.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter steps from the contract number to its date.
            Me.tbD_KONTR.Focus()
            Exit Sub
        End If

    End Sub


    Private Sub tbD_KONTR_GotFocus(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles tbD_KONTR.GotFocus
        Me.tbD_KONTR.SelectionLength = 0

    End Sub


    Private Sub tbD_KONTR_KeyDown(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.KeyEventArgs) _
                                   Handles tbD_KONTR.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' From the contract date, Enter goes to the currency code combo.
            Me.cmbKVALK.Focus()
            Exit Sub
        End If

    End Sub


    Private Sub cmbKVALK_KeyDown(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) _
                                 Handles cmbKVALK.KeyDown
        Dim ret As Integer
        Dim namevalw As String

        ' Enter or Tab resolves the currency name the same way cmbKVALK_SelectedIndexChanged does,
        ' so a code typed rather than picked from the list also gets its name before focus leaves.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then

            ret = VALW_GetName(Trim(Me.cmbKVALK.Text), namevalw)

            If ret = 0 Then
                'Наименование
                Me.tbNameValw.Text = namevalw
            Else
                Me.tbNameValw.Text = ""
            End If

            ' After the lookup, focus moves to the contract amount whether or not a name was
            ' found.
            Me.tbSUMK.Focus()

            Exit Sub
        End If

    End Sub


    Private Sub tbSUMK_GotFocus(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles tbSUMK.GotFocus
        Me.tbSUMK.SelectionLength = 0

    End Sub


    Private Sub tbSUMK_KeyDown(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.KeyEventArgs) _
                               Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter goes from the amount to tbD_END.
            Me.tbD_END.Focus()
            Exit Sub
        End If

    End Sub


    Private Sub tbD_END_GotFocus(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles tbD_END.GotFocus
        Me.tbD_END.SelectionLength = 0

    End Sub


    Private Sub tbD_END_KeyDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) _
                                Handles tbD_END.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter continues from tbD_END to tbR3_G7.
            Me.tbR3_G7.Focus()
            Exit Sub
        End If

    End Sub


    Private Sub tbR3_G7_GotFocus(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles tbR3_G7.GotFocus
        Me.tbR3_G7.SelectionLength = 0

    End Sub


    Private Sub tbR3_G7_KeyDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) _
                                Handles tbR3_G7.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter from tbR3_G7 goes to tbF1_R3_G8, which closes this chain.
            Me.tbF1_R3_G8.Focus()
            Exit Sub
        End If

    End Sub


    Private Sub tbN_RAZR_KeyDown(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) _
                                 Handles tbN_RAZR.KeyDown

        ' Starts a separate Enter chain: tbN_RAZR, then tbD_RAZR, tbSUM_RAZR and finally tbDEND.
        If e.KeyCode = Keys.Enter Then
            Me.tbD_RAZR.Focus()
            Exit Sub
        End If

    End Sub
    Private Sub tbD_RAZR_KeyDown(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) _
                                 Handles tbD_RAZR.KeyDown

        If e.KeyCode = Keys.Enter Then
            Me.tbSUM_RAZR.Focus()
            Exit Sub
        End If

    End Sub


    Private Sub tbSUM_RAZR_GotFocus(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) _
                                   Handles tbSUM_RAZR.GotFocus
        Me.tbSUM_RAZR.SelectionLength = 0

    End Sub


    Private Sub tbSUM_RAZR_KeyDown(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.KeyEventArgs) _
                                   Handles tbSUM_RAZR.KeyDown

        ' Enter from the amount ends this chain at tbDEND.
        If e.KeyCode = Keys.Enter Then
            Me.tbDEND.Focus()
            Exit Sub
        End If

    End Sub


    Private Sub tbN_PS_OLD_GotFocus( _
                                       ByVal sender As Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles tbN_PS_OLD.GotFocus

        Me.tbN_PS_OLD.SelectionLength = 0

    End Sub


    Private Sub tbN_PS_OLD_KeyDown(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.KeyEventArgs) _
                               Handles tbN_PS_OLD.KeyDown

        ' Enter chain for this group: tbN_PS_OLD, then tbN_PS_DR, then tbD_PRED.
        If e.KeyCode = Keys.Enter Then

            Me.tbN_PS_DR.Focus()

            Exit Sub
        End If

    End Sub

    Private Sub tbN_PS_DR_GotFocus( _
                                      ByVal sender As Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles tbN_PS_DR.GotFocus

        Me.tbN_PS_DR.SelectionLength = 0

    End Sub


    Private Sub tbN_PS_DR_KeyDown(ByVal sender As Object, _
                           ByVal e As System.Windows.Forms.KeyEventArgs) _
                           Handles tbN_PS_DR.KeyDown

        If e.KeyCode = Keys.Enter Then

            Me.tbD_PRED.Focus()

            Exit Sub
        End If

    End Sub

    Private Sub tbN_PS_MOD_GotFocus( _
                                          ByVal sender As Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles tbN_PS_MOD.GotFocus

        Me.tbN_PS_MOD.SelectionLength = 0

    End Sub


    Private Sub tbN_PS_MOD_KeyDown(ByVal sender As Object, _
                           ByVal e As System.Windows.Forms.KeyEventArgs) _
                           Handles tbN_PS_MOD.KeyDown

        ' Enter chain for this group: tbN_PS_MOD, then tbD_PS_MOD, then tbD_PRED_PEREOF.
        If e.KeyCode = Keys.Enter Then

            Me.tbD_PS_MOD.Focus()

            Exit Sub
        End If

    End Sub

    Private Sub tbD_PS_MOD_GotFocus( _
                                          ByVal sender As Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles tbD_PS_MOD.GotFocus

        Me.tbD_PS_MOD.SelectionLength = 0

    End Sub


    Private Sub tbD_PS_MOD_KeyDown(ByVal sender As Object, _
                           ByVal e As System.Windows.Forms.KeyEventArgs) _
                           Handles tbD_PS_MOD.KeyDown

        If e.KeyCode = Keys.Enter Then

            tbD_PRED_PEREOF.Focus()

            Exit Sub
        End If

    End Sub

    Private Sub tbD_CLOSE_GotFocus( _
                                                ByVal sender As Object, _
                                                ByVal e As System.EventArgs) _
                                                Handles tbD_CLOSE.GotFocus

        Me.tbD_CLOSE.SelectionLength = 0

    End Sub


    Private Sub tbD_CLOSE_KeyDown(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.KeyEventArgs) _
                               Handles tbD_CLOSE.KeyDown

        ' Enter from tbD_CLOSE goes to cmbO_CLOSE.
        If e.KeyCode = Keys.Enter Then

            Me.cmbO_CLOSE.Focus()

            Exit Sub
        End If

    End Sub

    Private Sub cmbO_CLOSE_GotFocus( _
                                            ByVal sender As Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles cmbO_CLOSE.GotFocus

        ' Here SelectionLength applies to the combo box's edit text.
        Me.cmbO_CLOSE.SelectionLength = 0

    End Sub


    Private Sub cmbO_CLOSE_KeyDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) _
                                Handles cmbO_CLOSE.KeyDown

        If e.KeyCode = Keys.Enter Then

            ' As with the partner combo, the signatures tab is selected before tbDOLUpolnomB is
            ' focused, so the target is visible when Focus is called.
            With TabPS_Contract

                .SelectedTab = TabPodpisi

            End With

            Me.tbDOLUpolnomB.Focus()

            Exit Sub
        End If

    End Sub

    'Вкладка <Подписи-От банка>
    Private Sub cmbFIOUpolnomB_KeyDown(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.KeyEventArgs) _
                               Handles cmbFIOUpolnomB.KeyDown

        ' Signatures chain: bank signer name, then the bank date, then the first resident signer's
        ' position.
        If e.KeyCode = Keys.Enter Then

            Me.tbDatePodpisiB.Focus()

            Exit Sub
        End If

    End Sub

    Private Sub tbDatePodpisiB_GotFocus( _
         ByVal sender As Object, _
         ByVal e As System.EventArgs) _
         Handles tbDatePodpisiB.GotFocus

        Me.tbDatePodpisiB.SelectionLength = 0

    End Sub


    Private Sub tbDatePodpisiB_KeyDown(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.KeyEventArgs) _
                                   Handles tbDatePodpisiB.KeyDown

        If e.KeyCode = Keys.Enter Then

            ' Enter from the bank date crosses to the first resident signer's position.
            Me.tbDOLUpolnomR1.Focus()

            Exit Sub
        End If

    End Sub

    Private Sub cmbFIOUpolnomR1_KeyDown(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.KeyEventArgs) _
                                    Handles cmbFIOUpolnomR1.KeyDown

        ' First resident signer: Enter goes from the name to the signing date, and then on to the
        ' second signer.
        If e.KeyCode = Keys.Enter Then

            Me.tbDatePodpisiR1.Focus()

            Exit Sub
        End If

    End Sub

    Private Sub tbDatePodpisiR1_GotFocus( _
         ByVal sender As Object, _
         ByVal e As System.EventArgs) _
         Handles tbDatePodpisiR1.GotFocus

        Me.tbDatePodpisiR1.SelectionLength = 0

    End Sub


    Private Sub tbDatePodpisiR1_KeyDown(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.KeyEventArgs) _
                                    Handles tbDatePodpisiR1.KeyDown

        If e.KeyCode = Keys.Enter Then

            ' Enter from the first signer's date moves to the second signer's position.
            Me.tbDOLUpolnomR2.Focus()

            Exit Sub
        End If

    End Sub


    Private Sub tbDOLUpolnomR2_GotFocus( _
                                                ByVal sender As Object, _
                                                ByVal e As System.EventArgs) _
                                                Handles tbDOLUpolnomR2.GotFocus

        Me.tbDOLUpolnomR2.SelectionLength = 0

    End Sub

    Private Sub tbDOLUpolnomR2_KeyDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) _
                                Handles tbDOLUpolnomR2.KeyDown

        ' Enter from the second signer's position goes to the name combo.
        If e.KeyCode = Keys.Enter Then

            Me.cmbFIOUpolnomR2.Focus()

            Exit Sub
        End If

    End Sub

    Private Sub cmbFIOUpolnomR2_KeyDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) _
                                Handles cmbFIOUpolnomR2.KeyDown

        If e.KeyCode = Keys.Enter Then

            ' Enter from the second signer's name goes to the date box.
            Me.tbDatePodpisiR2.Focus()

            Exit Sub
        End If

    End Sub

    Private Sub tbDatePodpisiR2_GotFocus( _
                                               ByVal sender As Object, _
                                               ByVal e As System.EventArgs) _
                                               Handles tbDatePodpisiR2.GotFocus

        ' Drops any selection in the second signer's date when it is entered, like the other date
        ' boxes.
        Me.tbDatePodpisiR2.SelectionLength = 0

    End Sub


End Class
End Namespace
