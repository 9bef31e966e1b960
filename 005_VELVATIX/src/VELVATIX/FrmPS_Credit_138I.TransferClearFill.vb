Imports System.Data.SqlClient
Imports VBODBCLibraryVK.ODBC

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form


#Region " Код, автоматически добавленный конструктором форм Windows "


#End Region


#Region "Ление информацией в ПС Переводы"


#Region "Кнопка Обновить информацию в ПС Переводы"
    ''' <summary>
    ''' Saves edits to the transfer row selected in gridPS_PEREVOD. It checks the entry, runs
    ''' U_PS_PEREVOD_UPDATE and, on return code 0, reloads the grid positioned on the same
    ''' PEREVOD_ID so the user stays on the edited row.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim DA As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer

        ' Nothing reaches the server unless Check_PS_PEREVOD accepts the entry; btnAdd_Click uses
        ' the same guard.
        If Check_PS_PEREVOD() = False Then
            Exit Sub
        End If

        ' The PEREVOD_ID of the current grid row is looked up by column name through the table
        ' style and concatenated into the command. The user-typed text values are bound as
        ' parameters below.
        Try
            'Вызов хранимой процедуры "Обновление информации по Переводам ПС"
            DA = New SqlDataAdapter("EXECUTE U_PS_PEREVOD_UPDATE " & _
                "@RESIDENT_ID       = " & RESIDENT_ID_Saved.ToString & _
                ", @PS_ID             = " & ID_Saved.ToString & _
                ", @PEREVOD_ID        = " & Trim(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "PEREVOD_ID"))) & _
                ", @NPP               = @pNPP" & _
                ",  @REGNB             = @pREGNB" & _
                ", @D_OFORM_PEREVOD   = " & FormatDateForSQL(tbD_OFORM_PEREVOD_PS_PEREVOD.Text) & _
                ", @D_CLOSE           = " & FormatDateForSQL(tbD_CLOSE_PS_PEREVOD.Text.Trim()) & _
                ", @O_CLOSE           = @pO_CLOSE" & _
                ",  @USER_ID	        = @pUSER_ID" & _
                ", @RC                = 0", gConString)
            ' An empty order number is sent as DBNull, so the procedure receives SQL NULL rather
            ' than an empty string.
            DA.SelectCommand.Parameters.AddWithValue("@pNPP", IIf(tbNPP_PS_PEREVOD.Text.Trim.Length = 0, DBNull.Value, tbNPP_PS_PEREVOD.Text.Trim()))
            ' The registration number is built from two boxes joined by a slash, so "123" and "45"
            ' give "123/45". Two empty boxes still send "/".
            DA.SelectCommand.Parameters.AddWithValue("@pREGNB", tbREGNB1_PS_PEREVOD.Text.Trim() & "/" & tbREGNB2_PS_PEREVOD.Text.Trim())
            ' The closing basis follows the same rule as the order number: blank text becomes
            ' DBNull.
            DA.SelectCommand.Parameters.AddWithValue("@pO_CLOSE", IIf(tbO_CLOSE_PS_PEREVOD.Text.Trim.Length = 0, DBNull.Value, tbO_CLOSE_PS_PEREVOD.Text.Trim()))
            ' Concatenating with "" makes the parameter an empty string when gAppUserName is
            ' Nothing.
            DA.SelectCommand.Parameters.AddWithValue("@pUSER_ID", "" & gAppUserName)

            DA.Fill(ds)
            ' Only the first result row is read, and a missing row or RC column throws into the
            ' Catch below.
            RC = ds.Tables(0).Rows(0).Item("RC")

            ' Each branch leaves with Exit Sub, yet Finally still runs, so the connection is
            ' closed on every path. Only code 0 reloads the grid. Error codes keep the entered
            ' values so the user can correct them and retry.
            Select Case RC
                Case 10
                    MsgError("Ошибка при обновлении информации.", Me.Text)
                    Exit Sub
                Case 30
                    MsgError("Ошибка при вычислении номера п/п.", Me.Text)
                    Exit Sub
                ' Code 40 means the order number duplicates an existing one, so focus moves to
                ' that box for correction.
                Case 40
                    MsgError("Дублирование номера п/п.", Me.Text)
                    tbNPP_PS_PEREVOD.Focus()
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Информация изменена.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                    ' PEREVOD_ID is read again from the current row, which still points at the
                    ' edited record before the reload. It is passed so the reload can reposition
                    ' on that record.
                    Load_PS_PEREVOD(CInt(Trim(gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "PEREVOD_ID")))))
                    tbNPP_PS_PEREVOD.Focus()
                    Exit Sub
                ' A code not listed above is reported under a separate title instead of being
                ' treated as success.
                Case Else
                    MsgError("Необработанный код возврата процедуры U_PS_PEREVOD_UPDATE: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_PEREVOD_UPDATE: " & vbNewLine & ex.Message.ToString, Me.Text)
        Finally
            ' Closing here covers success, every Exit Sub branch and exceptions alike.
            gConString.Close()
        End Try
    End Sub
#End Region


#Region "Кнопка Добавить информацию о ПС Переводы"

    ''' <summary>
    ''' Inserts a new transfer record using the same fields and checks as btnEdit_Click. PEREVOD_ID
    ''' and RC go in as 0, and the procedure returns the new ID and the result code in its result
    ''' row.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim DA As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer

        If Check_PS_PEREVOD() = False Then
            Exit Sub
        End If

        Try
            'Вызов хранимой процедуры "Добавление информации по Переводам ПС"
            DA = New SqlDataAdapter("EXECUTE U_PS_PEREVOD_INSERT " & _
                "@RESIDENT_ID      = " & RESIDENT_ID_Saved.ToString & _
                ", @PS_ID            = " & ID_Saved.ToString & _
                ", @NPP              = @pNPP" & _
                ",  @REGNB            = @pREGNB" & _
                ", @D_OFORM_PEREVOD  = " & FormatDateForSQL(tbD_OFORM_PEREVOD_PS_PEREVOD.Text) & _
                ", @D_CLOSE          = " & FormatDateForSQL(tbD_CLOSE_PS_PEREVOD.Text.Trim()) & _
                ", @O_CLOSE          = @pO_CLOSE" & _
                ",  @USER_ID	        = @pUSER_ID" & _
                ", @PEREVOD_ID       = 0" & _
                ", @RC               = 0", gConString)
            ' Blank order number and closing basis become DBNull, exactly as in the update call.
            DA.SelectCommand.Parameters.AddWithValue("@pNPP", IIf(tbNPP_PS_PEREVOD.Text.Trim.Length = 0, DBNull.Value, tbNPP_PS_PEREVOD.Text.Trim()))
            DA.SelectCommand.Parameters.AddWithValue("@pREGNB", tbREGNB1_PS_PEREVOD.Text.Trim() & "/" & tbREGNB2_PS_PEREVOD.Text.Trim())
            DA.SelectCommand.Parameters.AddWithValue("@pO_CLOSE", IIf(tbO_CLOSE_PS_PEREVOD.Text.Trim.Length = 0, DBNull.Value, tbO_CLOSE_PS_PEREVOD.Text.Trim()))
            DA.SelectCommand.Parameters.AddWithValue("@pUSER_ID", "" & gAppUserName)

            DA.Fill(ds)
            RC = ds.Tables(0).Rows(0).Item("RC")

            ' Besides the codes the update handles, code 20 is listed here for a failure computing
            ' the record ID.
            Select Case RC
                Case 10
                    MsgError("Ошибка при добавлении информации.", Me.Text)
                    Exit Sub
                Case 20
                    MsgError("Ошибка при вычислении идентификатора записи.", Me.Text)
                    Exit Sub
                Case 30
                    MsgError("Ошибка при вычислении номера п/п.", Me.Text)
                    Exit Sub
                Case 40
                    MsgError("Дублирование номера п/п.", Me.Text)
                    tbNPP_PS_PEREVOD.Focus()
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Информация добавлена.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)

                    ' The new PEREVOD_ID from the result row lets the reloaded grid land on the
                    ' record just added.
                    Load_PS_PEREVOD(CInt(ds.Tables(0).Rows(0).Item("PEREVOD_ID")))
                    tbNPP_PS_PEREVOD.Focus()
                    Exit Sub
                Case Else
                    MsgError("Необработанный код возврата процедуры U_PS_PEREVOD_INSERT: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_PEREVOD_INSERT: " & vbNewLine & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub


#End Region

#Region "Кнопка Удалить информацию о ПС Переводы"
    ''' <summary>
    ''' Deletes the selected transfer record through U_PS_PEREVOD_DELETE after the user confirms,
    ''' then reloads the grid.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Dim DA As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer
        Dim User_Response As Integer

        ' CurrentRowIndex is -1 when the grid has no current row, so there would be no PEREVOD_ID
        ' to read below.
        If gridPS_PEREVOD.CurrentRowIndex < 0 Then
            MsgBox("Запись с информацией о переводе ПС не выбрана.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete; any answer
        ' other than OK stops here.
        User_Response = MsgBox("Вы действительно хотите удалить информацию о переводе ПС ?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Me.Text)
        If User_Response <> MsgBoxResult.Ok Then
            Exit Sub
        End If

        Try
            'Вызов хранимой процедуры "Удаление информации по Переводам ПС"
            DA = New SqlDataAdapter("EXECUTE U_PS_PEREVOD_DELETE " & _
                " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                ", @PS_ID       = " & ID_Saved.ToString & _
                ", @PEREVOD_ID  = " & gridPS_PEREVOD.Item(gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_PEREVOD, tsgridPS_PEREVODColumnsCount, "PEREVOD_ID")) & _
                ", @USER_ID     = @pUSER_ID" & _
                ", @RC          = 0", gConString)
            ' Only the user name is bound as a parameter; the IDs are concatenated into the
            ' command, as in the update call.
            DA.SelectCommand.Parameters.AddWithValue("@pUSER_ID", "" & gAppUserName)
            DA.Fill(ds)
            RC = ds.Tables(0).Rows(0).Item("RC")

            Select Case RC
                Case 10
                    MsgError("Ошибка при удалении информации.", Me.Text)
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 200
                    MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Информация удалена.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                    ' The reload gets 0 instead of the deleted row's ID, since that record no
                    ' longer exists to be positioned on.
                    Load_PS_PEREVOD(0)
                    tbNPP_PS_PEREVOD.Focus()
                    Exit Sub
                Case Else
                    MsgError("Необработанный код возврата процедуры U_PS_PEREVOD_DELETE: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_PEREVOD_DELETE: " & vbNewLine & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

#End Region

#End Region

    '---- Очищаем поля, расположенные на форме-------------------
    Private Function ClsFields()
        ' The whole reset depends on the Shared Priz_Clear_Fields flag; when it is False, every
        ' control keeps its current value.
        If Priz_Clear_Fields = True Then
            tbD_PS.Text = ""
            ' Unlike the other combos, the contract code goes to its first item instead of -1, so
            ' the list must already hold at least one item or this assignment throws.
            cmbKodContract.SelectedIndex = 0
            cmbBanks.SelectedIndex = -1
            ChbPriz_Project.Checked = False
            tbN_PS.Text = ""
            ' The reserve box resets to "0" rather than to empty text.
            tbRezerv.Text = "0"
            cmbListInPartner.SelectedIndex = -1
            tbCountry.Text = ""
            tbKod.Text = ""
            ' Detaching the data source empties the partner contract grid. Its buttons are
            ' disabled and the saved contract IDs are reset to 0, so no earlier contract stays
            ' selected.
            gridDOGOVOR_IN_PART.DataSource = Nothing
            btnAddDOG_NPP.Enabled = False
            btnEditDogovor.Enabled = False
            DOG_ID_Saved = 0
            DOG_NPP_Saved = 0
            tbNameP.Text = ""
            tbN_KONTR.Text = ""
            tbD_KONTR.Text = ""
            tbN_DOPSOGL.Text = ""
            tbD_DOPSOGL.Text = ""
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
            chkF2_R66_INVEST.Checked = False
            tbF2_R67_SUM.Text = ""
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
            tbD_OFORM_PEREVOD.Text = ""
            cmbTYPE_DOC_PRED.SelectedIndex = -1
            tbDATE_DOC_PRED.Text = ""
            cmbTYPE_PS_NAPRAV.SelectedIndex = -1
            tbDATE_PS_NAPRAV.Text = ""
            tbF2_R8_2.Text = ""
            chkF2_R9_1_1.Checked = False
            chkF2_R9_1_2.Checked = False
        End If
    End Function

#Region "Заполнение закладки Резидент информацией из Резидента"
    ''' <summary>
    ''' Copies the resident's name, address and registration codes for RESIDENT_ID_Saved from
    ''' U_RESIDENTS_SEL_BY_ID into the resident tab. pFILL_REZERV decides whether tbRezerv is
    ''' overwritten with the TYPE column.
    ''' </summary>
    Private Sub FillTabResidentRekvizit(ByVal pFILL_REZERV As Boolean)
        Dim DA As SqlDataAdapter
        Dim ds As New DataSet

        Try
            DA = New SqlDataAdapter("EXECUTE U_RESIDENTS_SEL_BY_ID @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString, gConString)

            DA.Fill(ds)
            ' With no row, the message is shown and the boxes keep whatever they held before,
            ' because none of them is cleared first.
            If ds.Tables(0).Rows.Count <= 0 Then
                MsgError("Информация об Участнике ВЭД не найдена. Закройте приложение и запустите его заново.", Me.Text)
                Exit Sub
            Else
                If pFILL_REZERV = True Then
                    tbRezerv.Text = Trim(ds.Tables(0).Rows(0).Item("TYPE"))
                End If
                ' Each column below maps DBNull to an empty box and otherwise trims the value, so
                ' padded values show without trailing spaces.
                If IsDBNull(ds.Tables(0).Rows(0).Item("NAMER")) Then
                    tbNameR.Text = ""
                Else
                    tbNameR.Text = Trim(ds.Tables(0).Rows(0).Item("NAMER"))
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("SUB")) Then
                    tbSub.Text = ""
                Else
                    tbSub.Text = Trim(ds.Tables(0).Rows(0).Item("SUB"))
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("REGION")) Then
                    tbRegion.Text = ""
                Else
                    tbRegion.Text = Trim(ds.Tables(0).Rows(0).Item("REGION"))
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("CITY")) Then
                    tbCity.Text = ""
                Else
                    tbCity.Text = Trim(ds.Tables(0).Rows(0).Item("CITY"))
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("PUNKT")) Then
                    tbPunkt.Text = ""
                Else
                    tbPunkt.Text = Trim(ds.Tables(0).Rows(0).Item("PUNKT"))
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("STREET")) Then
                    tbStreet.Text = ""
                Else
                    tbStreet.Text = Trim(ds.Tables(0).Rows(0).Item("STREET"))
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("HOUSE")) Then
                    tbHouse.Text = ""
                Else
                    tbHouse.Text = Trim(ds.Tables(0).Rows(0).Item("HOUSE"))
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("KORPUS")) Then
                    tbKorpus.Text = ""
                Else
                    tbKorpus.Text = Trim(ds.Tables(0).Rows(0).Item("KORPUS"))
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("OFFICE")) Then
                    tbOffice.Text = ""
                Else
                    tbOffice.Text = Trim(ds.Tables(0).Rows(0).Item("OFFICE"))
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("OGRN")) Then
                    tbOGRN.Text = ""
                Else
                    tbOGRN.Text = Trim(ds.Tables(0).Rows(0).Item("OGRN"))
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("INN")) Then
                    tbINN.Text = ""
                Else
                    tbINN.Text = Trim(ds.Tables(0).Rows(0).Item("INN"))
                End If
                If IsDBNull(ds.Tables(0).Rows(0).Item("KPP")) Then
                    tbKPP.Text = ""
                Else
                    tbKPP.Text = Trim(ds.Tables(0).Rows(0).Item("KPP"))
                End If
            End If

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_RESIDENTS_SEL_BY_ID: " & vbNewLine & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Sub
#End Region

#Region "Заполнение комбо-бокса информацией из Иностранных контрагентов"
    ''' <summary>
    ''' Fills CBtoFill with partner names and the form's cmbInPartner_ID with PARTNER_ID values in
    ''' the same row order. Index i in one list therefore matches index i in the other, and a
    ''' selection in one can be mapped to the other.
    ''' </summary>
    Private Sub FillTabIn_PartnerRekvizit(ByRef CBtoFill As ComboBox)
        Dim DA As SqlDataAdapter
        Dim RowNumber As Integer
        ' Both lists and the dataset are emptied first so a reload does not append duplicates.
        ' With no rows returned, both lists stay empty.
        CBtoFill.Items.Clear()
        cmbInPartner_ID.Items.Clear()
        DS_InPartner.Clear()
        Try
            DA = New SqlDataAdapter("EXECUTE U_IN_PART_SELECT", gConString)
            ' DS_InPartner is a form field, so the partner rows remain available in table
            ' U_IN_PART after this method returns.
            DA.Fill(DS_InPartner, "U_IN_PART")
            ' Exit Sub inside Try still runs Finally, so the connection is closed even when no
            ' partners exist.
            If DS_InPartner.Tables(0).Rows.Count <= 0 Then
                Exit Sub
            Else
                Dim ArrLength As Integer = DS_InPartner.Tables(0).Rows.Count - 1
                For RowNumber = 0 To ArrLength
                    CBtoFill.Items.Add(DS_InPartner.Tables(0).Rows(RowNumber).Item("NAMEP"))
                    cmbInPartner_ID.Items.Add(DS_InPartner.Tables(0).Rows(RowNumber).Item("PARTNER_ID"))
                Next
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_IN_PART_SELECT: " & vbNewLine & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Sub
#End Region

#Region "Заполнение вкладки Подписи информацией"
    ''' <summary>
    ''' Blanks both signer blocks R1 and R2, then loads the resident's signer names from
    ''' U_UPOLNOMR_SELECT into both name combos. Position and date boxes are left empty here.
    ''' </summary>
    Private Sub FillTabPodpisi()
        Dim DA As SqlDataAdapter
        Dim RowNumber As Integer

        tbDOLUpolnomR1.Text = ""
        cmbFIOUpolnomR1.Items.Clear()

        cmbFIOUpolnomR1.Text = ""
        tbDatePodpisiR1.Text = ""
        tbDOLUpolnomR2.Text = ""
        cmbFIOUpolnomR2.Items.Clear()
        cmbFIOUpolnomR2.Text = ""
        tbDatePodpisiR2.Text = ""
        Try
            DA = New SqlDataAdapter("EXECUTE U_UPOLNOMR_SELECT @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString, gConString)
            ' The dataset is a form field reused across calls; clearing it before Fill keeps rows
            ' from an earlier call from being added to the new ones.
            DS_UpolnomRID.Clear()
            DA.Fill(DS_UpolnomRID, "U_UPOLNOMR")
            If DS_UpolnomRID.Tables(0).Rows.Count <= 0 Then
                Exit Sub
            Else
                Dim ArrLength As Integer = DS_UpolnomRID.Tables(0).Rows.Count - 1
                For RowNumber = 0 To ArrLength
                    ' Both combos get the same FIO list in the same order, so either signer slot
                    ' can be set to any name the procedure returned.
                    cmbFIOUpolnomR1.Items.Add(DS_UpolnomRID.Tables(0).Rows(RowNumber).Item("FIO"))
                    cmbFIOUpolnomR2.Items.Add(DS_UpolnomRID.Tables(0).Rows(RowNumber).Item("FIO"))
                Next
            End If

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_UPOLNOMR_SELECT: " & vbNewLine & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub
#End Region

End Class
End Namespace
