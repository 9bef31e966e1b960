' Sets up the 138-I deal passport form when it loads, for either adding a new passport or
' correcting an existing one. The Load handler fills the lookup combos, then branches on Priz_ADD:
' add mode disables the tabs that need an existing passport, while edit mode calls FillFields.
' FillFields reads the passport, the contract and the authorised signers, and in 117-to-138
' conversion mode also the latest permit. The Sql readers share the global connection gConString
' and close it in Finally. Finally, an AUDIT role disables all editing buttons.
Option Strict Off
Imports System.Data.SqlClient
Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

#Region " DIM - DECLARE - Объявление "

#Region " DataSet SqlAdapter and etc "

#End Region

    'ID уполномоченного лица БАНКА со стороны которого заключается контракт


    'ID уполномоченного лица КЛИЕНТА со стороны которого заключается контракт (первая подпись)


    'ID уполномоченного лица КЛИЕНТА со стороны которого заключается контракт (вторая подпись)

    'Грид оплаты по контрактам

    'Грид согласование оплата

    'Для Контракта

    'ECON-1550


#End Region

#Region " FrmPS_Contract_138I_Load + Read Data "


    ''' <summary>
    ''' Handles the form's Load event. Reader helpers return 0 on success. A failure reading
    ''' contract types or currencies ends setup early, while failures for banks, service types or
    ''' the second currency combo only skip resetting that combo's selection.
    ''' </summary>
    Private Sub FrmPS_Contract_138I_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Убираем ненужную TabPage
        TabPS_Contract.SelectedTab = TabResidentRekvizit ' Mono shows no page when the selected one goes: the first real page is selected before
        TabPageNull.Dispose()

        ' Points the grid fields at the designer grids and clears their table-style fields before
        ' any data is loaded.
        FGridOPLATA = gridOPLATA
        tsGridOPLATA = Nothing

        FGridSPR_CONFIRM = gridSPR_CONFIRM
        tsGridSPR_CONFIRM = Nothing

        Dim Err As Integer

        ' A resident must be chosen before the form can work. This check sits outside the Try, so
        ' closing here skips the AUDIT lockdown in Finally.
        If RESIDENT_ID_Saved <= 0 Then
            MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        Try
        KodContract = tbKodContract

        ' The passport date defaults to today in day.month.year form with zero padding, so day 5
        ' of month 3 shows as "05.03." followed by the year.
        tbD_PS.Text = Format(Date.Now, "dd.MM.yyyy")

        'Наполняем combobox-cmbKodContract значениями (только 1ая часть разбиения по "/")
        cmbKodContract.Items.Clear()
        Err = Vid_KontrRead(cmbKodContract, 1)
        ' An error here ends Load before the mode settings below are applied.
        If Err <> 0 Then Exit Sub
        ' Index 0 is valid only if Vid_KontrRead added at least one item while returning 0.
        cmbKodContract.SelectedIndex = 0    'По договорам заключение договоров с контрактами не проводится.

        cmbBanks.Items.Clear()
        Err = Read_Banks_DS(cmbBanks, DS_Banks)
        ' A selection of -1 leaves no bank chosen. FillFields later reads DS_Banks only when
        ' cmbBanks.SelectedIndex is 0 or above.
        If Err = 0 Then cmbBanks.SelectedIndex = -1

        cmbKVALK.Items.Clear()
        Err = VALWRead(cmbKVALK)
        ' An error here also ends Load before the mode settings are applied.
        If Err <> 0 Then Exit Sub
        cmbKVALK.SelectedIndex = -1

        FillTabIn_PartnerRekvizit()

        FillTabPodpisi()

        cmbVID_USLUG.Items.Clear()
        Err = Read_Vid_Uslug_DS(cmbVID_USLUG, DS_VID_USLUG)
        If Err = 0 Then cmbVID_USLUG.SelectedIndex = -1

        'Признак добавления
        If Priz_ADD Then
            ' FindString matches by prefix and returns -1 when nothing matches, which leaves the
            ' contract type unselected.
            cmbKodContract.SelectedIndex = cmbKodContract.FindString(strType_PS)

            FillTabResidentRekvizit(True)

            Me.Text = "Добавление Паспорта сделки (контракт) по форме 138-И"
            btnSave.Text = "Добавить"

            DOG_ID_Saved = 0
            DOG_NPP_Saved = 0

            cmbListInPartner.SelectedIndex = -1
            ' In add mode, the transfer group and the modification, payment and confirmation tabs
            ' are disabled, and the unload-date controls are hidden. Edit mode shows those
            ' unload-date controls.
            gbPS_PEREVOD.Enabled = False
            TabPS_MOD.Enabled = False
            TabOPLATA.Enabled = False
            TabSPR_CONFIRM.Enabled = False

            LblD_UnLoad.Visible = False
            tbD_UnLoad.Visible = False
            BtnClrD_UnLoad.Visible = False

            btnAddDOG_NPP.Enabled = False
            btnEditDogovor.Enabled = False

            ' Both branches fill the second currency combo. In edit mode this happens before
            ' FillFields, so Read_Razresh_For_Pereof138 can find its currency code in the list.
            cmbVALK4.Items.Clear()
            cmbNameVALK4.Items.Clear()
            Err = VALWRead_For_2(cmbVALK4, cmbNameVALK4)
            If Err = 0 Then cmbVALK4.SelectedIndex = -1

            TabPS_Contract.SelectedTab = TabResidentRekvizit
            cmbBanks.Focus()

        Else    'открытие существующего ПС
            Me.Text = "Коррекция Паспорта сделки (контракт) по форме 138-И"
            btnSave.Text = "Записать"

            cmbVALK4.Items.Clear()
            cmbNameVALK4.Items.Clear()
            Err = VALWRead_For_2(cmbVALK4, cmbNameVALK4)
            If Err = 0 Then cmbVALK4.SelectedIndex = -1

            ' Runs after every lookup combo above is filled, because the readers it calls set
            ' texts and selections on those combos.
            FillFields()
            LblD_UnLoad.Visible = True
            tbD_UnLoad.Visible = True
            BtnClrD_UnLoad.Visible = True

            TabPS_Contract.SelectedTab = TabResidentRekvizit
            cmbKodContract.Focus()


        End If

        Finally
        '-20.10.2010 Если пользователь с ролью АУДИТ то запрещаем добавлять/редактировать ПС (и коммерческую информацию).
        If gUserRole = "AUDIT" Then
            ' Finally also runs after the early exits and exceptions inside the Try, so an AUDIT
            ' user never gets these buttons enabled.
            btnSave.Enabled = False
            btnAdd.Enabled = False
            btnEdit.Enabled = False
            btnDel.Enabled = False
            BtnClrD_UnLoad.Enabled = False
        End If
        End Try

    End Sub

    'ECON-1550
    Private Sub FillFields()

        ' The signer reads come after the passport and contract reads and the loading of transfers
        ' and modifications. They rely on CurUpolnomBID, CurUpolnomR1ID, CurUpolnomR2ID and a bank
        ' selection being in place by then.
        Read_PS()

        Read_DOGOVOR()

        Load_PS_PEREVOD(0)

        Load_PS_MOD(0)

        Read_UpolnomB()

        Read_UpolnomR()

        ' Conversion mode renames the window and the save button and widens the button for its
        ' caption. It shows the warning text, copies the stored modification number, modification
        ' date and prior-conversion date, and loads the permit.
        If PRIZ_PEREOF_FROM_117_TO_138 Then 'ECON-1550
            Me.Text = "Приведение ПС к форме по 138-И"
            btnSave.Text = "Привести"
            btnSave.Size = New Size(101, 23)
            TxtWarning.Visible = True

            tbN_PS_MOD.Text = N_PS_MOD
            tbD_PS_MOD.Text = D_PS_MOD
            tbD_PRED_PEREOF.Text = D_PRED_PEREOF

            ' The combo index is used as a row index, which assumes cmbBanks lists the banks in
            ' the same order as DS_Banks table 0.
            If cmbBanks.SelectedIndex >= 0 Then
                tbNAMEB_OFORM.Text = Me.DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex).Item("NAMEB_F").ToString
            End If

            Read_Razresh_For_Pereof138()

        End If

    End Sub

    ''' <summary>
    ''' Loads permit data for the current resident and passport and shows the last returned row in
    ''' the permit fields and the second currency combo.
    ''' </summary>
    Private Sub Read_Razresh_For_Pereof138()

        Dim MyCommand As SqlDataAdapter
        Dim MyDatSet As DataSet
        Dim I As Integer

        If Not PRIZ_PEREOF_FROM_117_TO_138 Then Exit Sub

        MyDatSet = New DataSet

        ' Clearing the fields first means that when no rows are found or the call fails, the
        ' permit fields stay blank.
        tbN_RAZR.Text = ""
        tbD_RAZR.Text = ""
        tbSUM_RAZR.Text = ""
        tbD_END_RAZR.Text = ""
        cmbVALK4.SelectedIndex = -1


        Try
            MyCommand = New SqlDataAdapter("EXECUTE U_RAZRESH_SELECT " _
                    & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", " _
                    & "@PS_ID       = " & ID_Saved.ToString, gConString)
            'Если ошибка, то Ex
            MyCommand.Fill(MyDatSet)


            ' With no rows, Exit Sub still passes through Finally, so the connection is closed.
            If MyDatSet.Tables(0).Rows.Count <= 0 Then
                Exit Sub
            End If

            I = MyDatSet.Tables(0).Rows.Count - 1

            If IsDBNull(MyDatSet.Tables(0).Rows(I).Item("VALK")) Then
                cmbVALK4.Text = ""
            Else
                cmbVALK4.Text = Trim(MyDatSet.Tables(0).Rows(I).Item("VALK"))
                ' FindStringExact matches the trimmed code against the items loaded by
                ' VALWRead_For_2 and gives -1 when the code is not listed.
                cmbVALK4.SelectedIndex = cmbVALK4.FindStringExact(Trim(MyDatSet.Tables(0).Rows(I).Item("VALK")))
            End If

            If IsDBNull(MyDatSet.Tables(0).Rows(I).Item("N_RAZR")) Then
                tbN_RAZR.Text = ""
            Else
                tbN_RAZR.Text = Trim(MyDatSet.Tables(0).Rows(I).Item("N_RAZR"))
            End If

            If IsDBNull(MyDatSet.Tables(0).Rows(I).Item("D_RAZR")) Then
                tbD_RAZR.Text = ""
            Else
                ' The two date fields are formatted as day.month.year, while the number and the
                ' sum are shown as their trimmed text.
                tbD_RAZR.Text = Format(MyDatSet.Tables(0).Rows(I).Item("D_RAZR"), "dd.MM.yyyy")
            End If

            If IsDBNull(MyDatSet.Tables(0).Rows(I).Item("SUM_RAZR")) Then
                tbSUM_RAZR.Text = ""
            Else
                tbSUM_RAZR.Text = Trim(MyDatSet.Tables(0).Rows(I).Item("SUM_RAZR"))
            End If

            If IsDBNull(MyDatSet.Tables(0).Rows(I).Item("D_END")) Then
                tbD_END_RAZR.Text = ""
            Else
                tbD_END_RAZR.Text = Format(MyDatSet.Tables(0).Rows(I).Item("D_END"), "dd.MM.yyyy")
            End If

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_RAZRESH_SELECT: " & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Closes the shared connection on every way out of the Try, including a caught
            ' exception.
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the first and second authorised signers of the resident by their IDs. An ID of 0 or
    ''' less skips that signer. An exception for the first signer exits the sub, so the second is
    ''' not read.
    ''' </summary>
    Private Sub Read_UpolnomR()
        Dim MyCommand As SqlDataAdapter
        Dim MyDatSet As DataSet

        MyDatSet = New DataSet
        ' When lookups succeed, a missing row only shows an information box (style 64), and the
        ' second lookup still runs.
        If CurUpolnomR1ID > 0 Then
            Try
                MyCommand = New SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT_BY_ID " _
                    & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", " _
                    & "@UPOLNOMR_ID = " & CurUpolnomR1ID.ToString, gConString)
                'Если ошибка, то Ex
                MyCommand.Fill(MyDatSet)
                If MyDatSet.Tables(0).Rows.Count > 0 Then

                    If IsDBNull(MyDatSet.Tables(0).Rows(0).Item("FIO")) Then
                        cmbFIOUpolnomR1.Text = ""
                    Else
                        cmbFIOUpolnomR1.Text = Trim(MyDatSet.Tables(0).Rows(0).Item("FIO"))
                    End If

                    If IsDBNull(MyDatSet.Tables(0).Rows(0).Item("DOL")) Then
                        tbDOLUpolnomR1.Text = ""
                    Else
                        tbDOLUpolnomR1.Text = Trim(MyDatSet.Tables(0).Rows(0).Item("DOL"))
                    End If
                Else
                    MsgBox("Не найдена информация об Уполномоченном лице Участника ВЭД с правом первой подписи.", 64)
                End If
            Catch myException As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT_BY_ID: " & Chr(13) & Chr(10) & myException.Message.ToString, Me.Text)
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If

        If CurUpolnomR2ID > 0 Then
            Try
                MyCommand = New SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT_BY_ID " _
                    & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", " _
                    & "@UPOLNOMR_ID = " & CurUpolnomR2ID.ToString, gConString)
                'Если ошибка, то Ex
                MyDatSet.Clear()
                MyCommand.Fill(MyDatSet)
                If MyDatSet.Tables(0).Rows.Count > 0 Then

                    If IsDBNull(MyDatSet.Tables(0).Rows(0).Item("FIO")) Then
                        cmbFIOUpolnomR2.Text = ""
                    Else
                        cmbFIOUpolnomR2.Text = Trim(MyDatSet.Tables(0).Rows(0).Item("FIO"))
                    End If

                    If IsDBNull(MyDatSet.Tables(0).Rows(0).Item("DOL")) Then
                        tbDOLUpolnomR2.Text = ""
                    Else
                        tbDOLUpolnomR2.Text = Trim(MyDatSet.Tables(0).Rows(0).Item("DOL"))
                    End If

                Else
                    MsgBox("Не найдена информация об Уполномоченном лице Участника ВЭД с правом второй подписи.", 64)
                End If
            Catch myException As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT_BY_ID: " & Chr(13) & Chr(10) & myException.Message.ToString, Me.Text)
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Looks up the bank's authorised person by CurUpolnomBID within the bank currently selected in
    ''' cmbBanks and fills the person's full name and position. An ID of 0 or less skips the lookup.
    ''' </summary>
    Private Sub Read_UpolnomB()
        Dim MyCommand As SqlDataAdapter
        Dim MyDatSet As DataSet

        MyDatSet = New DataSet

        If CurUpolnomBID > 0 Then
            Try
                ' BANK_ID comes from the DS_Banks row at the combo's index, so a bank must be
                ' selected. Index -1 throws here, and the Catch below reports it.
                MyCommand = New SqlDataAdapter("EXECUTE U_UPOLNOMB_SEL_BY_ID " _
                    & " @BANK_ID     = " & Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")) & ", " _
                    & "@UPOLNOMB_ID = " & CurUpolnomBID.ToString, gConString)
                'Если ошибка, то Exception
                MyCommand.Fill(MyDatSet)
                If MyDatSet.Tables(0).Rows.Count > 0 Then

                    If IsDBNull(MyDatSet.Tables(0).Rows(0).Item("FIO")) Then
                        cmbFIOUpolnomB.Text = ""
                    Else
                        cmbFIOUpolnomB.Text = Trim(MyDatSet.Tables(0).Rows(0).Item("FIO"))
                    End If

                    If IsDBNull(MyDatSet.Tables(0).Rows(0).Item("DOL")) Then
                        tbDOLUpolnomB.Text = ""
                    Else
                        tbDOLUpolnomB.Text = Trim(MyDatSet.Tables(0).Rows(0).Item("DOL"))
                    End If

                Else
                    MsgBox("Не найдена информация об Уполномоченном лице Банка.", 64, Me.Text)
                End If

            Catch myException As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMB_SEL_BY_ID: " & Chr(13) & Chr(10) & myException.Message.ToString, Me.Text)
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

#End Region

#Region " Form designer - Загрузка формы и назначение элементам управления переменных"


#End Region

End Class
End Namespace
