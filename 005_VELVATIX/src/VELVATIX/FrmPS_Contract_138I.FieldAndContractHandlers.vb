' Handles user actions on a deal passport form: clearing the date the passport draft was passed to
' the bank, choosing or creating the linked contract and its supplementary agreement, and showing
' the contract's foreign partners in a grid. Database work goes through SqlDataAdapter calls on
' the shared gConString connection, which each routine closes in Finally. The contract dialogs
' exchange identifiers through the form fields DOG_ID_Saved and DOG_NPP_Saved and the global
' gLastAddedID. After each dialog, Read_DOGOVOR reloads the contract data. The remaining handlers
' route keyboard input: Enter advances focus, date boxes are handled on each change and on
' leaving, and grids keep their current row highlighted.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form
    ' Объявление permanent переменных

    Private Sub Clear_D_UnLoad()
        ' Holds the result table the procedure returns; its first row must carry an RC column,
        ' otherwise the indexing below throws and the Catch reports it.
        Dim MyDataSet_U_PS_CLEAR_D_UNLOAD As New DataSet
        Dim rcode As Integer

        Dim vxx As Integer
        ' The second button, Cancel, is the default, so pressing Enter on the prompt leaves the
        ' date untouched; only an explicit OK goes on to the database call.
        vxx = MsgBox("Вы действительно хотите очистить дату передачи проекта Паспорта сделки в Банк? ", vbOKCancel + vbQuestion + vbDefaultButton2, "Очистка даты передачи проекта Паспорта сделки в Банк")
        If vxx = vbOK Then
            Try
                ' Resident and passport identifiers are written into the command text as integer
                ' literals, while the user name goes through the @pUSER_ID parameter; @RC is
                ' passed as a literal 0 and the outcome is read back from the result set instead.
                Dim MyCommand As New System.Data.SqlClient.SqlDataAdapter( _
                              "EXECUTE U_PS_CLEAR_D_UNLOAD " & _
                              " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", " & _
                              "@PS_ID       = " & ID_Saved.ToString & ", " & _
                              "@USER_ID     = @pUSER_ID, " & _
                              "@RC          = 0", gConString)
                ' Concatenating with "" turns a Nothing user name into an empty string, so the
                ' parameter always gets a value.
                MyCommand.SelectCommand.Parameters.AddWithValue("@pUSER_ID", gAppUserName & "")
                MyCommand.Fill(MyDataSet_U_PS_CLEAR_D_UNLOAD)
                ' Return code convention: 0 is success, 10 is a failure the procedure reports
                ' itself, and anything else is unexpected and shown as a message meant for the
                ' programmer.
                rcode = Convert.ToInt32(MyDataSet_U_PS_CLEAR_D_UNLOAD.Tables(0).Rows(0).Item("RC"))
                Select Case rcode
                    Case 0 'ОК 
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, _
                                "Очистка даты передачи проекта Паспорта сделки в Банк")
                        ' Reloads the passport list in FrmListPS positioned at the current
                        ' passport so the cleared date shows there too; the box is then emptied
                        ' and the clear button disabled, since no date is left to clear.
                        Call FrmListPS.Load_Grid(GetCurPS_ID)
                        tbD_UnLoad.Text = ""
                        BtnClrD_UnLoad.Enabled = False
                    Case 10
                        MsgError("Ошибка при очищении даты передачи проекта Паспорта сделки в Банк.", "Очистка даты передачи проекта Паспорта сделки в Банк")
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_PS_CLEAR_D_UNLOAD: " & rcode.ToString, "Сообщение для программиста")
                End Select
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_CLEAR_D_UNLOAD: " & ControlChars.NewLine & ex.Message.ToString, "Очистка даты передачи проекта Паспорта сделки в Банк")
            Finally
                ' Runs on success, on a bad return code and on an exception alike, so the shared
                ' connection is left closed for the next routine that uses it.
                gConString.Close()
            End Try
        End If
    End Sub

    Private Sub btnFindDOGOVOR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        ' Обработчик выбрать контракт при оформлении ПС на осуществление  перевода иностр. валюты на счёт резидента в ин. банке
        Dim oldDogovor_ID As Integer = DOG_ID_Saved
        ' Snapshot of both identifiers before the search dialog opens; the comparison after it
        ' closes detects whether either one changed meanwhile.
        Dim oldDogovor_NPP As Integer = DOG_NPP_Saved

        Dim ff As New FrmFindBIK_SWIFT
        ' The Tag selects which lookup mode the shared search form runs; ShowDialog blocks until
        ' that form closes.
        ff.Tag = "DOGOVOR_CONTRACT_138I"
        ff.ShowDialog()

        ' Reread happens only when the contract or agreement number changed, so closing the dialog
        ' without a choice keeps the loaded data. Example: 12/1 before and 12/2 after differ in
        ' the number part, so Read_DOGOVOR runs.
        If DOG_ID_Saved <> oldDogovor_ID Or DOG_NPP_Saved <> oldDogovor_NPP Then Call Read_DOGOVOR()
    End Sub

    Private Sub tbD_PRED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED.KeyDown
        ' Enter acts like Tab: e.Handled stops the key's default handling, and focus moves forward
        ' to the next tab-stop control, wrapping round at the end of the tab order.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbD_PRED_PEREOF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED_PEREOF.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbD_PRED_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.GotFocus
        ' Clearing the selection on entry keeps the first keystroke from replacing the whole text.
        tbD_PRED.SelectionLength = 0
    End Sub

    Private Sub tbD_PRED_PEREOF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_PEREOF.GotFocus
        tbD_PRED_PEREOF.SelectionLength = 0
    End Sub

    Private Sub tbD_PRED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.LostFocus
        ' Each date box follows one pattern: FiltrInputDate runs on every text change, and
        ' FormatInputDate runs once when focus leaves.
        Call FormatInputDate(tbD_PRED)
    End Sub

    Private Sub tbD_PRED_PEREOF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_PEREOF.LostFocus
        Call FormatInputDate(tbD_PRED_PEREOF)
    End Sub

    Private Sub tbD_PRED_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.TextChanged
        Call FiltrInputDate(tbD_PRED)
    End Sub

    Private Sub tbD_PRED_PEREOF_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_PEREOF.TextChanged
        Call FiltrInputDate(tbD_PRED_PEREOF)
    End Sub

    Private Sub btnAddDOD_ID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddDOG_ID.Click
        ' обработчик кнопки Ввести новый контракт  при оформлении ПС на осуществление  перевода иностр. валюты на счёт резидента в ин. банке
        gLastAddedID.DOG_ID = 0
        gLastAddedID.DOG_NPP = 0
        Dim vf As New FrmDOGOVOR_Contract
        ' Both flags True put the contract dialog in new-contract mode; with DOG_ID_Saved set to 0
        ' there is no existing contract to load.
        FrmDOGOVOR_Contract.Priz_ADD_DOG = True
        FrmDOGOVOR_Contract.Priz_ADD_NPP = True
        FrmDOGOVOR_Contract.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmDOGOVOR_Contract.DOG_ID_Saved = 0
        ' Passes only the first character of the contract-kind combo text; for example "2 ..."
        ' gives "2", and an empty combo gives an empty string.
        FrmDOGOVOR_Contract.strVID_DOG = Mid(cmbKodContract.Text, 1, 1)
        vf.ShowDialog()
        ' сгенерирован новый ID контракта - перечитать данные контракта
        If gLastAddedID.DOG_ID > 0 And gLastAddedID.DOG_NPP > 0 Then
            DOG_ID_Saved = gLastAddedID.DOG_ID
            DOG_NPP_Saved = gLastAddedID.DOG_NPP
            Read_DOGOVOR()
        End If

    End Sub

    Private Sub btnAddDOG_NPP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddDOG_NPP.Click
        ' обработчик кнопки Ввести новое доп. соглашение к выбр. контракту при оформлении ПС на осуществление  перевода иностр. валюты на счёт резидента в ин. банке
        If DOG_ID_Saved = 0 Then
            MsgBox("Контракт не выбран", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Добавление доп.соглашения к выбранному Контракту")
            Exit Sub
        End If
        gLastAddedID.DOG_ID = 0
        gLastAddedID.DOG_NPP = 0
        Dim vf As New FrmDOGOVOR_Contract
        ' Priz_ADD_DOG False with Priz_ADD_NPP True asks the dialog for a new agreement under the
        ' existing contract DOG_ID_Saved rather than a new contract.
        FrmDOGOVOR_Contract.Priz_ADD_DOG = False
        FrmDOGOVOR_Contract.Priz_ADD_NPP = True
        FrmDOGOVOR_Contract.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmDOGOVOR_Contract.DOG_ID_Saved = DOG_ID_Saved
        vf.ShowDialog()
        ' сгенерирован новый ID доп.соглашения к выбр контракту - перечитать данные контракта
        If gLastAddedID.DOG_ID > 0 And gLastAddedID.DOG_NPP > 0 Then
            DOG_ID_Saved = gLastAddedID.DOG_ID
            DOG_NPP_Saved = gLastAddedID.DOG_NPP
            Call Read_DOGOVOR()
        End If
    End Sub

    Private Sub btnEditDogovor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditDogovor.Click
        ' обработчик кнопки коррекция контракта при оформлении ПС на осуществление  перевода иностр. валюты на счёт резидента в ин. банке
        If DOG_ID_Saved = 0 Or DOG_NPP_Saved = 0 Then
            MsgBox("Контракт не выбран", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, "Коррекция выбранного Контракта")
            Exit Sub
        End If
        Dim vf As New FrmDOGOVOR_Contract
        ' Both flags False open the dialog on the existing record named by the three identifiers
        ' below.
        FrmDOGOVOR_Contract.Priz_ADD_DOG = False
        FrmDOGOVOR_Contract.Priz_ADD_NPP = False
        FrmDOGOVOR_Contract.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmDOGOVOR_Contract.DOG_ID_Saved = DOG_ID_Saved
        FrmDOGOVOR_Contract.DOG_NPP_Saved = DOG_NPP_Saved

        vf.ShowDialog()
        ' Rereads unconditionally, because nothing here tells whether the dialog saved; a
        ' cancelled edit just reloads the same data.
        Call Read_DOGOVOR()
    End Sub

    Private Sub gridDOGOVOR_IN_PART_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridDOGOVOR_IN_PART.Paint
        ' Reselects the current row on every repaint so the highlight stays on it; CurrentRowIndex
        ' is -1 when there is no current row, and that case is skipped.
        If gridDOGOVOR_IN_PART.CurrentRowIndex >= 0 Then
            gridDOGOVOR_IN_PART.Select(gridDOGOVOR_IN_PART.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Fills the partner grid for the contract held in RESIDENT_ID_Saved, DOG_ID_Saved and
    ''' DOG_NPP_Saved; the pID argument does not enter the query.
    ''' </summary>
    Private Sub Load_DOGOVOR_IN_PART(ByVal pID As Integer)
        Dim MyDataSet As New DataSet
        Dim sCommand As String

        sCommand = "EXECUTE U_DOGOVOR_IN_PART_SELECT @RESIDENT_ID    = " & RESIDENT_ID_Saved.ToString & ", " & _
                                                  "@DOG_ID         = " & DOG_ID_Saved.ToString & ", " & _
                                                  "@DOG_NPP        = " & DOG_NPP_Saved.ToString

        Try
            Dim MyCommand As SqlDataAdapter
            MyCommand = New SqlDataAdapter(sCommand, gConString)
            ' The table is named U_DOGOVOR_IN_PART; DataMember and the table style's MappingName
            ' use the same name so the style binds to this table.
            MyCommand.Fill(MyDataSet, "U_DOGOVOR_IN_PART")
            ' Styles are dropped before rebinding so the old style is not applied while the new
            ' data is attached.
            gridDOGOVOR_IN_PART.TableStyles.Clear()
            gridDOGOVOR_IN_PART.DataSource = MyDataSet
            gridDOGOVOR_IN_PART.DataMember = "U_DOGOVOR_IN_PART"

            Dim _columnColl As Integer
            Dim _columnName As String
            ' Counts the column styles added in the loop below; with four recognized column names
            ' it ends between 0 and 4.
            tsgridDOGOVOR_IN_PARTColumnsCount = 0
            tsgridDOGOVOR_IN_PART.GridColumnStyles.Clear()
            tsgridDOGOVOR_IN_PART.AllowSorting = True
            tsgridDOGOVOR_IN_PART.ReadOnly = True
            ' With ColumnHeadersVisible False, the header texts set below are kept in the styles
            ' but not displayed.
            tsgridDOGOVOR_IN_PART.ColumnHeadersVisible = False
            tsgridDOGOVOR_IN_PART.MappingName = "U_DOGOVOR_IN_PART"

            tsgridDOGOVOR_IN_PART.RowHeadersVisible = True
            tsgridDOGOVOR_IN_PART.AlternatingBackColor = Color.LightGray
            tsgridDOGOVOR_IN_PART.BackColor = Color.WhiteSmoke
            tsgridDOGOVOR_IN_PART.PreferredRowHeight = 19

            For _columnColl = 0 To MyDataSet.Tables(0).Columns.Count - 1
                ' Declared As Object, so the property assignments below, including the lower-case
                ' width, are resolved at run time by late binding.
                Dim mycolumn As Object = New DataGridTextBoxColumn
                mycolumn.ReadOnly = True
                mycolumn.NullText = ""
                mycolumn.Alignment = HorizontalAlignment.Left
                _columnName = Trim(MyDataSet.Tables(0).Columns(_columnColl).ColumnName)
                ' Only PARTNER_ID, NAMEP, KODS and NAMES receive column styles; any other column
                ' the procedure returns gets none and is not shown once the table style is
                ' attached.
                If _columnName = "PARTNER_ID" Then
                    mycolumn.HeaderText = "PARTNER_ID"
                    mycolumn.MappingName = "PARTNER_ID"
                    ' Width 0 keeps the partner identifier in the style, bound to each row, but
                    ' takes no visible space.
                    mycolumn.width = 0
                    tsgridDOGOVOR_IN_PART.GridColumnStyles.Add(mycolumn)
                    tsgridDOGOVOR_IN_PARTColumnsCount = tsgridDOGOVOR_IN_PARTColumnsCount + 1
                ElseIf _columnName = "NAMEP" Then
                    mycolumn.HeaderText = "Наименование иностранного контрагента"
                    mycolumn.MappingName = "NAMEP"
                    mycolumn.width = 250
                    tsgridDOGOVOR_IN_PART.GridColumnStyles.Add(mycolumn)
                    tsgridDOGOVOR_IN_PARTColumnsCount = tsgridDOGOVOR_IN_PARTColumnsCount + 1
                ElseIf _columnName = "KODS" Then
                    mycolumn.HeaderText = "Код страны"
                    mycolumn.MappingName = "KODS"
                    mycolumn.width = 80
                    mycolumn.Alignment = HorizontalAlignment.Center
                    tsgridDOGOVOR_IN_PART.GridColumnStyles.Add(mycolumn)
                    tsgridDOGOVOR_IN_PARTColumnsCount = tsgridDOGOVOR_IN_PARTColumnsCount + 1
                ElseIf _columnName = "NAMES" Then
                    mycolumn.HeaderText = "Наименование страны"
                    mycolumn.MappingName = "NAMES"
                    mycolumn.width = 250
                    mycolumn.Alignment = HorizontalAlignment.Left
                    tsgridDOGOVOR_IN_PART.GridColumnStyles.Add(mycolumn)
                    tsgridDOGOVOR_IN_PARTColumnsCount = tsgridDOGOVOR_IN_PARTColumnsCount + 1
                End If
            Next
            gridDOGOVOR_IN_PART.TableStyles.Clear()
            ' The style is attached only after all its columns are built; the grid then shows the
            ' styled columns in the order they were added.
            gridDOGOVOR_IN_PART.TableStyles.Add(tsgridDOGOVOR_IN_PART)
            ' Applies the same row reselection as the Paint handler right after loading.
            If gridDOGOVOR_IN_PART.CurrentRowIndex >= 0 Then
                gridDOGOVOR_IN_PART.Select(gridDOGOVOR_IN_PART.CurrentRowIndex)
            End If
        Catch ex As Exception
            ' Reports the procedure name and the exception text under the form's caption; the grid
            ' keeps whatever it showed before.
            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_IN_PART_SELECT: " & ControlChars.NewLine & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub tbNPP_PS_PEREVOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNPP_PS_PEREVOD.TextChanged
        ' The number box gets FiltrInputNumber on each change and, unlike the date boxes, no step
        ' on leaving.
        Call FiltrInputNumber(tbNPP_PS_PEREVOD)
    End Sub

    Private Sub tbD_OFORM_PEREVOD_PS_PEREVOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OFORM_PEREVOD_PS_PEREVOD.TextChanged
        Call FiltrInputDate(tbD_OFORM_PEREVOD_PS_PEREVOD)
    End Sub

    Private Sub tbD_OFORM_PEREVOD_PS_PEREVOD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OFORM_PEREVOD_PS_PEREVOD.LostFocus
        Call FormatInputDate(tbD_OFORM_PEREVOD_PS_PEREVOD)
    End Sub

    Private Sub tbD_CLOSE_PS_PEREVOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE_PS_PEREVOD.TextChanged
        Call FiltrInputDate(tbD_CLOSE_PS_PEREVOD)
    End Sub

    Private Sub tbD_CLOSE_PS_PEREVOD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE_PS_PEREVOD.LostFocus
        Call FormatInputDate(tbD_CLOSE_PS_PEREVOD)
    End Sub

    Private Sub tbD_OFORM_PEREVOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OFORM_PEREVOD.TextChanged
        Call FiltrInputDate(tbD_OFORM_PEREVOD)
    End Sub

    Private Sub tbD_OFORM_PEREVOD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OFORM_PEREVOD.LostFocus
        Call FormatInputDate(tbD_OFORM_PEREVOD)
    End Sub

    Private Sub tbD_SIGN_PEREOF_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_SIGN_PEREOF.TextChanged
        Call FiltrInputDate(tbD_SIGN_PEREOF)
    End Sub

    Private Sub tbD_SIGN_PEREOF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_SIGN_PEREOF.LostFocus
        Call FormatInputDate(tbD_SIGN_PEREOF)
    End Sub

    Private Sub tbDATE_DOC_PRED_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDATE_DOC_PRED.TextChanged
        Call FiltrInputDate(tbDATE_DOC_PRED)
    End Sub

    Private Sub tbDATE_DOC_PRED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDATE_DOC_PRED.LostFocus
        Call FormatInputDate(tbDATE_DOC_PRED)
    End Sub

    Private Sub tbDATE_PS_NAPRAV_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDATE_PS_NAPRAV.TextChanged
        Call FiltrInputDate(tbDATE_PS_NAPRAV)
    End Sub

    Private Sub tbDATE_PS_NAPRAV_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDATE_PS_NAPRAV.LostFocus
        Call FormatInputDate(tbDATE_PS_NAPRAV)
    End Sub

    Private Sub gridPS_MOD_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridPS_MOD.Paint
        ' Same current-row reselection on repaint as for the partner grid, skipped when
        ' CurrentRowIndex is -1.
        If gridPS_MOD.CurrentRowIndex >= 0 Then
            gridPS_MOD.Select(gridPS_MOD.CurrentRowIndex)
        End If
    End Sub

    Private Sub gridPS_PEREVOD_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridPS_PEREVOD.Paint
        If gridPS_PEREVOD.CurrentRowIndex >= 0 Then
            gridPS_PEREVOD.Select(gridPS_PEREVOD.CurrentRowIndex)
        End If
    End Sub

    Private Sub tbRegN1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRegN1.GotFocus
        ' Same as the other boxes: no selection on entry, so typing adds to the text instead of
        ' replacing it.
        tbRegN1.SelectionLength = 0
    End Sub

    Private Sub tbRegN1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbRegN1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbRegN2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRegN2.GotFocus
        tbRegN2.SelectionLength = 0
    End Sub

    Private Sub tbRegN2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbRegN2.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter here jumps straight to tbRezerv instead of following the tab order; e.Handled
            ' is not set, so the key also continues to default processing.
            tbRezerv.Focus()
        End If
    End Sub

    Private Sub tbRezerv_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbRezerv.GotFocus
        tbRezerv.SelectionLength = 0
    End Sub

    Private Sub tbRezerv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbRezerv.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbD_OFORM_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_OFORM_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbNPP_PS_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNPP_PS_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbREGNB1_PS_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbREGNB1_PS_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbREGNB2_PS_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbREGNB2_PS_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbD_OFORM_PEREVOD_PS_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_OFORM_PEREVOD_PS_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbD_CLOSE_PS_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_CLOSE_PS_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbO_CLOSE_PS_PEREVOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbO_CLOSE_PS_PEREVOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter switches TabPS_Contract to the TabPS_MOD page and puts focus on tbN_PS_MOD, so
            ' entry continues on another page.
            TabPS_Contract.SelectedTab = TabPS_MOD
            tbN_PS_MOD.Focus()
        End If
    End Sub

    Private Sub tbN_DOC_PEREOF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_DOC_PEREOF.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbD_SIGN_PEREOF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_SIGN_PEREOF.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbTYPE_DOC_PRED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE_DOC_PRED.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbDATE_DOC_PRED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDATE_DOC_PRED.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub cmbTYPE_PS_NAPRAV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTYPE_PS_NAPRAV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbDATE_PS_NAPRAV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbDATE_PS_NAPRAV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbNAMEB_OFORM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbNAMEB_OFORM.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves on to the TabVBK page and focuses cmbVALK4 there instead of the next
            ' control on this page.
            TabPS_Contract.SelectedTab = TabVBK
            cmbVALK4.Focus()
        End If
    End Sub

    Private Sub chkF1_VBK_R7_2_1_PRIZ_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chkF1_VBK_R7_2_1_PRIZ.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True)
        End If
    End Sub

    Private Sub tbF1_VBK_R7_2_2_DAYS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF1_VBK_R7_2_2_DAYS.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter switches to the TabPodpisi page and focuses tbDOLUpolnomB; like the other page
            ' jumps, it does not set e.Handled.
            TabPS_Contract.SelectedTab = TabPodpisi
            tbDOLUpolnomB.Focus()
        End If
    End Sub

    Private Sub tbF1_VBK_R7_2_2_DAYS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF1_VBK_R7_2_2_DAYS.TextChanged
        ' The day count box gets FiltrInputNumber on every text change, the same as
        ' tbNPP_PS_PEREVOD.
        Call FiltrInputNumber(tbF1_VBK_R7_2_2_DAYS)
    End Sub

End Class
End Namespace
