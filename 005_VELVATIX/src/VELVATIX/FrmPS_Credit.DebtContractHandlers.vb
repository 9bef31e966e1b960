' Handles the credit deal passport form's secondary controls: clearing the date the deal passport
' draft was handed to the bank, the currency code combo and its name box, the debt change grid
' with its add, edit and delete actions, the credit contract finder and add/edit dialogs, and
' keyboard handling and formatting for the date boxes. Dialogs receive the form's saved keys
' (RESIDENT_ID_Saved, ID_Saved, DOG_ID_Saved, DOG_NPP_Saved) and report back through those fields
' or gLastAddedID, after which Read_DOGOVOR is called. Load_ZADOL stores the grid style it builds
' in tsgridZADOL. The edit and delete handlers use that style to find the hidden IZM_ID column of
' the current row.
Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    '-------------------- дополнительные обьявления формы -------------------------

    '--------------------------------------------------------------
    'Declaration of attributes for use in refreshing after canceling edits in a datagrid

    Private Sub Clear_D_UnLoad()
        ' After the user confirms, runs U_PS_CLEAR_D_UNLOAD for the current resident and passport
        ' and acts on the RC column of the first returned row. A value of 0 refreshes the passport
        ' list and empties tbD_UnLoad, 10 reports a failure, and any other value is reported as
        ' unhandled.
        Dim Adapter As SqlClient.SqlDataAdapter
        Dim Dataset As New DataSet
        Dim rc As Integer
        ' The method continues only on the result 1, which is OK among the MsgBox results. Any
        ' other answer leaves without touching the database.
        Dim Answer As Integer = MsgBox("Вы действительно хотите очистить дату передачи проекта Паспорта сделки в Банк? ", 289, "Очистка даты передачи проекта Паспорта сделки в Банк")

        If Answer = 1 Then
            Try
                ' The two IDs are concatenated into the command text, while the user name is
                ' passed as the @USER_ID parameter added on the next line.
                Adapter = New SqlClient.SqlDataAdapter("EXECUTE U_PS_CLEAR_D_UNLOAD " & _
                                                       " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                       ", @PS_ID       = " & ID_Saved.ToString & _
                                                       ", @USER_ID     = @USER_ID" & _
                                                       ", @RC          = 0" _
                                                       , gConString)
                Adapter.SelectCommand.Parameters.Add("@USER_ID", SqlDbType.VarChar).Value = gAppUserName & ""
                Adapter.Fill(Dataset)
                ' The procedure must return a result set with at least one row holding RC. If it
                ' returns none, the indexing throws and the Catch block shows the error.
                rc = Convert.ToInt32(Dataset.Tables(0).Rows(0).Item("RC"))
                Select Case rc
                    Case 10
                        MsgError("Ошибка при очищении даты передачи проекта Паспорта сделки в Банк.", "Очистка даты передачи проекта Паспорта сделки в Банк")
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", 64, "Очистка даты передачи проекта Паспорта сделки в Банк")
                        ' The list form's grid is reloaded and positioned on the passport from
                        ' GetCurPS_ID. The clear button is then disabled because there is no date
                        ' left to clear.
                        Call FrmListPS.Load_Grid(VELVATIX.REFRESH.GetCurPS_ID)
                        tbD_UnLoad.Text = ""
                        BtnClrD_UnLoad.Enabled = False
                        Exit Sub
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_PS_CLEAR_D_UNLOAD: " & rc.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_CLEAR_D_UNLOAD: " & ControlChars.CrLf _
                    & ex.Message.ToString, "Очистка даты передачи проекта Паспорта сделки в Банк")
                Exit Sub
            Finally
                ' This runs on every path, including the Exit Sub calls inside Try and Catch.
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Enter (key code 13) moves focus on to tbF2_R62_G2.
    ''' </summary>
    Private Sub cmbF2_R62_G1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbF2_R62_G1.KeyDown
        If e.KeyCode = 13 Then
            tbF2_R62_G2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the TextChanged and Validated handlers, this refreshes tbNAMEV from the currency
    ''' lookup whatever Priz_ADD holds. A blank trimmed code clears the name.
    ''' </summary>
    Private Sub cmbF2_R62_G1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbF2_R62_G1.SelectedIndexChanged
        Dim NAME_V As String
        If cmbF2_R62_G1.Text.Trim.Length > 0 Then
            ' VALW_GetName is given the trimmed code, and the name is read back from NAME_V after
            ' the call.
            Call VK.VALW_GetName(cmbF2_R62_G1.Text.Trim, NAME_V)
            tbNAMEV.Text = NAME_V
        Else
            tbNAMEV.Text = ""
        End If
    End Sub

    Private Sub cmbF2_R62_G1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbF2_R62_G1.TextChanged
        Dim NAME_V As String
        ' While Priz_ADD is set, typing triggers no lookup; only a list selection does.
        If Not Priz_ADD Then
            If cmbF2_R62_G1.Text.Trim.Length > 0 Then
                Call VK.VALW_GetName(cmbF2_R62_G1.Text.Trim, NAME_V)
                tbNAMEV.Text = NAME_V
            Else
                tbNAMEV.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' When focus leaves the combo, a non-empty code whose looked-up name is blank counts as
    ''' unknown. The error is shown and focus is sent back so the code must be corrected. The check
    ''' is skipped while Priz_ADD is set.
    ''' </summary>
    Private Sub cmbF2_R62_G1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbF2_R62_G1.Validated
        Dim NAME_V As String

        If Not Priz_ADD Then
            If cmbF2_R62_G1.Text.Trim.Length > 0 Then
                Call VK.VALW_GetName(cmbF2_R62_G1.Text.Trim, NAME_V)
                tbNAMEV.Text = NAME_V
                If NAME_V.Trim.Length = 0 Then
                    MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                    cmbF2_R62_G1.Focus()
                End If
            Else
                tbNAMEV.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the debt change dialog in add mode for the current passport. Its settings are assigned
    ''' before ShowDialog, which blocks until the dialog closes.
    ''' </summary>
    Private Sub btnAddZadol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddZadol.Click
        Dim FZadol As FrmZADOLD

        FZadol = New FrmZADOLD

        FrmZADOLD.Priz_ADD = True
        FrmZADOLD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmZADOLD.PS_ID_Saved = ID_Saved
        FrmZADOLD.Priz_138I = False
        FZadol.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same as the add path but in edit mode, with the change ID taken from the current row of
    ''' gridZADOL.
    ''' </summary>
    Private Sub btnEditZadol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditZadol.Click
        Dim FZadol As FrmZADOLD

        FZadol = New FrmZADOLD
        FrmZADOLD.Priz_ADD = False
        FrmZADOLD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmZADOLD.PS_ID_Saved = ID_Saved
        ' The column index comes from the style stored by Load_ZADOL, where IZM_ID is kept at
        ' width 0, so it is present though hidden. With no rows, Load_ZADOL has already disabled
        ' this button.
        FrmZADOLD.ID_Saved = CInt(gridZADOL.Item(gridZADOL.CurrentRowIndex, _
                                    TSGrids.GetColNumberByName(tsgridZADOL, tsgridZADOLColumnsCount, "IZM_ID")))
        FrmZADOLD.Priz_138I = False
        FZadol.ShowDialog()
    End Sub

    ''' <summary>
    ''' Deletes the current row's debt change without opening the dialog: the keys are set on
    ''' FrmZADOLD and its DeleteZadol is called directly.
    ''' </summary>
    Private Sub btnDelZadol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelZadol.Click
        FrmZADOLD.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmZADOLD.PS_ID_Saved = ID_Saved
        FrmZADOLD.ID_Saved = CInt(gridZADOL.Item(gridZADOL.CurrentRowIndex, _
                                    TSGrids.GetColNumberByName(tsgridZADOL, tsgridZADOLColumnsCount, "IZM_ID")))
        FrmZADOLD.Priz_138I = False
        FrmZADOLD.DeleteZadol()
    End Sub

    ''' <summary>
    ''' Fills the debt change grid from U_PS_IZMEN_ZADOL_SELECT for RESIDENT_ID_Saved and ID_Saved,
    ''' builds a read-only table style, moves to the row whose IZM_ID equals pID, then sets the
    ''' buttons. Because it is Shared, it works through FGridZadol and the FBtn fields rather than
    ''' the gridZADOL and btn controls used by the instance handlers.
    ''' </summary>
    Public Shared Sub Load_ZADOL(ByVal pID As Integer)
        Dim Adapter As SqlClient.SqlDataAdapter
        Dim Dataset As New DataSet
        Dim listColumns As DataGridTableStyle
        Dim listColumnsCount As Integer
        Dim column As Integer
        Dim col As Object
        Dim sColumn As String

        Try
            Adapter = New SqlClient.SqlDataAdapter("EXECUTE U_PS_IZMEN_ZADOL_SELECT" & _
                                                    " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                    ", @PS_ID       = " & ID_Saved.ToString, gConString)
            ' This table name must match DataMember and the style's MappingName, or the grid does
            ' not apply the style.
            Adapter.Fill(Dataset, "U_PS_IZMEN_ZADOL")

            ' The old styles are cleared before rebinding so the previous style is not applied to
            ' the new data set.
            FGridZadol.TableStyles.Clear()
            FGridZadol.DataSource = Dataset
            FGridZadol.DataMember = "U_PS_IZMEN_ZADOL"

            listColumns = New DataGridTableStyle
            listColumnsCount = 0

            With listColumns
                listColumnsCount = 0
                .GridColumnStyles.Clear()
                .AllowSorting = True
                .ReadOnly = True
                .ColumnHeadersVisible = True
                .MappingName = "U_PS_IZMEN_ZADOL"
                .RowHeadersVisible = True
                .AlternatingBackColor = Color.LightGray
                .BackColor = Color.WhiteSmoke
                .PreferredRowHeight = 19

                ' Only columns named in the branches below get a style and are shown; any other
                ' returned column is left out. listColumnsCount counts only the styles added, so
                ' columns IZM_ID, D_IZM and one unknown column give a count of 2.
                For column = 0 To Dataset.Tables(0).Columns.Count - 1
                    col = New DataGridTextBoxColumn
                    col.ReadOnly = True
                    col.NullText = ""
                    col.Alignment = HorizontalAlignment.Left
                    sColumn = Trim(Dataset.Tables(0).Columns.Item(column).ColumnName)

                    If sColumn = "IZM_ID" Then
                        col.MappingName = "IZM_ID"
                        ' Width 0 hides the key but keeps it as a style, so GetColNumberByName can
                        ' still find IZM_ID for the edit and delete handlers.
                        col.width = 0
                        .GridColumnStyles.Add(col)
                        listColumnsCount = listColumnsCount + 1
                    ElseIf sColumn = "D_IZM" Then
                        col.HeaderText = "Дата изменения"
                        col.MappingName = "D_IZM"
                        col.width = 100
                        col.Alignment = HorizontalAlignment.Center
                        col.format = "dd.MM.yyyy"
                        .GridColumnStyles.Add(col)
                        listColumnsCount = listColumnsCount + 1
                    ElseIf sColumn = "DESCRIPTION" Then
                        col.HeaderText = "Вид изменения"
                        col.MappingName = "DESCRIPTION"
                        col.width = 100
                        col.Alignment = HorizontalAlignment.Left
                        .GridColumnStyles.Add(col)
                        listColumnsCount = listColumnsCount + 1
                    ElseIf sColumn = "VALK" Then
                        col.HeaderText = "Код валюты"
                        col.MappingName = "VALK"
                        col.width = 120
                        col.Alignment = HorizontalAlignment.Center
                        .GridColumnStyles.Add(col)
                        listColumnsCount = listColumnsCount + 1
                    ElseIf sColumn = "SUMK" Then
                        col.HeaderText = "Сумма"
                        col.MappingName = "SUMK"
                        col.width = 150
                        col.Alignment = HorizontalAlignment.Right
                        .GridColumnStyles.Add(col)
                        listColumnsCount = listColumnsCount + 1
                    ElseIf sColumn = "PRIM" Then
                        col.HeaderText = "Примечание"
                        col.MappingName = "PRIM"
                        col.width = 150
                        col.Alignment = HorizontalAlignment.Left
                        .GridColumnStyles.Add(col)
                        listColumnsCount = listColumnsCount + 1
                    ElseIf sColumn = "D_LOAD" Then
                        col.HeaderText = "Дата приёма/загрузки из Xml-файла"
                        col.MappingName = "D_LOAD"
                        col.width = 120
                        col.Alignment = HorizontalAlignment.Center
                        col.format = "dd.MM.yyyy HH:mm"
                        .GridColumnStyles.Add(col)
                        listColumnsCount = listColumnsCount + 1
                    ElseIf sColumn = "SRC_LOAD" Then
                        col.HeaderText = "Источник Xml-файла"
                        col.MappingName = "SRC_LOAD"
                        col.width = 120
                        col.Alignment = HorizontalAlignment.Center
                        .GridColumnStyles.Add(col)
                        listColumnsCount = listColumnsCount + 1
                    End If
                Next
            End With

            ' The style and its count are kept for the edit and delete handlers, which look up
            ' IZM_ID by name in them.
            tsgridZADOL = listColumns
            tsgridZADOLColumnsCount = listColumnsCount
            FGridZadol.TableStyles.Clear()
            FGridZadol.TableStyles.Add(listColumns)

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_IZMEN_ZADOL_SELECT: " & _
                               ControlChars.CrLf & _
                               ex.ToString, "Сообщение")

            ' Leaving here skips positioning and the button updates, so they keep their earlier
            ' state after a failed load. The Finally block still closes the connection.
            Exit Sub

        Finally
            gConString.Close()
        End Try

        ' Positioning needs a row (Mono reports row 0 as current on an empty grid).
        If FGridZadol.CurrentRowIndex >= 0 And Dataset.Tables(0).Rows.Count > 0 Then
            FGridZadol.Select(FGridZadol.CurrentRowIndex)
            ' PositionInGrid receives the row count, the stored style and the key column name so
            ' it can locate the row whose IZM_ID equals pID.
            VELVATIX.REFRESH.PositionInGrid("FrmPS_Credit(ZADOL)", 0, FGridZadol, Dataset.Tables(0).Rows.Count, tsgridZADOL, tsgridZADOLColumnsCount, "IZM_ID", pID)
        End If

        ' Edit and delete both read IZM_ID from the current row, so they need a row. For example,
        ' three rows enable both, and zero rows disable both.
        If Dataset.Tables(0).Rows.Count > 0 Then
            FBtnEditZadol.Enabled = True
            FBtnDelZadol.Enabled = True
        Else
            FBtnEditZadol.Enabled = False
            FBtnDelZadol.Enabled = False
        End If

        ' The AUDIT role overrides the row check: add and delete are disabled, while edit keeps
        ' its row-based state. For example, AUDIT with three rows leaves only edit enabled.
        If gUserRole = "AUDIT" Then
            FBtnAddZadol.Enabled = False
            FBtnDelZadol.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reselects the current row on every paint so the highlight stays on the current row.
    ''' </summary>
    Private Sub gridZADOL_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridZADOL.Paint
        If gridZADOL.CurrentRowIndex >= 0 Then
            gridZADOL.Select(gridZADOL.CurrentRowIndex)
        End If
    End Sub

    Private Sub gridZADOL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridZADOL.DoubleClick
        ' PerformClick routes the double-click through the edit button, so it follows the same
        ' path and does nothing while that button is disabled.
        btnEditZadol.PerformClick()
    End Sub

    ''' <summary>
    ''' Remembers the contract key pair, opens the finder in its DOGOVOR_CREDIT mode, and rereads
    ''' the contract only if either part of the key changed. For example, 5/1 before and 5/2 after
    ''' calls Read_DOGOVOR, while 5/1 both times does not.
    ''' </summary>
    Private Sub btnFindDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        Dim sDOG_ID As Integer = DOG_ID_Saved
        Dim sDOG_NPP As Integer = DOG_NPP_Saved
        Dim FFind As New FrmFindBIK_SWIFT

        FFind.Tag = "DOGOVOR_CREDIT"
        FFind.ShowDialog()
        If DOG_ID_Saved <> sDOG_ID Or DOG_NPP_Saved <> sDOG_NPP Then
            Call Read_DOGOVOR()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus on to tbN_PS_MOD.
    ''' </summary>
    Private Sub tbD_PRED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED.KeyDown
        If e.KeyCode = 13 Then
            tbN_PS_MOD.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus on to tbPRIM.
    ''' </summary>
    Private Sub tbD_PRED_PEREOF_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED_PEREOF.KeyDown
        If e.KeyCode = 13 Then
            tbPRIM.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The selection is emptied on focus so the whole date is not selected and replaced by the
    ''' first keystroke.
    ''' </summary>
    Private Sub tbD_PRED_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.GotFocus
        tbD_PRED.SelectionLength = 0
    End Sub

    Private Sub tbD_PRED_PEREOF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_PEREOF.GotFocus
        tbD_PRED_PEREOF.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Each date box formats its text when focus leaves and filters every text change; both helpers
    ''' take the box itself.
    ''' </summary>
    Private Sub tbD_PRED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.LostFocus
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

    Private Sub btnAddDOG_ID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDOG_ID.Click
        Dim FrmDOGOVOR_Credit As FrmDOGOVOR_Credit

        ' Both parts are reset first so a value left from an earlier add cannot be mistaken for
        ' one made by this dialog. Afterwards both parts must be above 0 for the new contract to
        ' be taken.
        gLastAddedID.DOG_ID = 0
        gLastAddedID.DOG_NPP = 0

        FrmDOGOVOR_Credit = New FrmDOGOVOR_Credit
        FrmDOGOVOR_Credit.Priz_ADD_DOG = True
        FrmDOGOVOR_Credit.Priz_ADD_NPP = True
        FrmDOGOVOR_Credit.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmDOGOVOR_Credit.DOG_ID_Saved = 0
        ' The contract kind passed is the first character of the cmbKodContract text; an empty
        ' text gives an empty string.
        FrmDOGOVOR_Credit.strVID_DOG = Mid(cmbKodContract.Text, 1, 1)
        FrmDOGOVOR_Credit.ShowDialog()

        If gLastAddedID.DOG_ID > 0 And gLastAddedID.DOG_NPP > 0 Then
            DOG_ID_Saved = gLastAddedID.DOG_ID
            DOG_NPP_Saved = gLastAddedID.DOG_NPP
            Call Read_DOGOVOR()
        End If
    End Sub

    ''' <summary>
    ''' Adds a supplementary agreement to the selected contract. It requires DOG_ID_Saved and passes
    ''' only the contract ID with Priz_ADD_NPP set. Like the contract add path, it takes the new key
    ''' pair from gLastAddedID.
    ''' </summary>
    Private Sub btnAddDOG_NPP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDOG_NPP.Click
        Dim FrmDOGOVOR_Credit As FrmDOGOVOR_Credit

        If DOG_ID_Saved = 0 Then
            MsgBox("Кредитный договор не выбран", 64, "Добавление доп.соглашения к выбранному Кредитному договору")
            Exit Sub
        End If

        gLastAddedID.DOG_ID = 0
        gLastAddedID.DOG_NPP = 0

        FrmDOGOVOR_Credit = New FrmDOGOVOR_Credit
        FrmDOGOVOR_Credit.Priz_ADD_DOG = False
        FrmDOGOVOR_Credit.Priz_ADD_NPP = True
        FrmDOGOVOR_Credit.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmDOGOVOR_Credit.DOG_ID_Saved = DOG_ID_Saved
        FrmDOGOVOR_Credit.ShowDialog()

        If gLastAddedID.DOG_ID > 0 And gLastAddedID.DOG_NPP > 0 Then
            DOG_ID_Saved = gLastAddedID.DOG_ID
            DOG_NPP_Saved = gLastAddedID.DOG_NPP
            Call Read_DOGOVOR()
        End If
    End Sub

    Private Sub btnEditDogovor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDogovor.Click
        Dim FrmDOGOVOR_Credit As FrmDOGOVOR_Credit

        ' Editing needs both parts of the key. Read_DOGOVOR then runs whether or not anything was
        ' saved in the dialog.
        If DOG_ID_Saved = 0 Or DOG_NPP_Saved = 0 Then
            MsgBox("Кредитный договор не выбран", 64, "Коррекция выбранного Кредитного договора")
            Exit Sub
        End If

        FrmDOGOVOR_Credit = New FrmDOGOVOR_Credit
        FrmDOGOVOR_Credit.Priz_ADD_DOG = False
        FrmDOGOVOR_Credit.Priz_ADD_NPP = False
        FrmDOGOVOR_Credit.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        FrmDOGOVOR_Credit.DOG_ID_Saved = DOG_ID_Saved
        FrmDOGOVOR_Credit.DOG_NPP_Saved = DOG_NPP_Saved
        FrmDOGOVOR_Credit.ShowDialog()

        Call Read_DOGOVOR()
    End Sub

    Private Sub tbF2_R62_G3_DATE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R62_G3_DATE.GotFocus
        tbF2_R62_G3_DATE.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter jumps to the next tab: tbD_PLAT on the payment schedule tab when that tab is enabled,
    ''' otherwise chkF2_R65_MFK on the organization tab.
    ''' </summary>
    Private Sub tbF2_R62_G3_DATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R62_G3_DATE.KeyDown
        If e.KeyCode = 13 Then
            If TabGrafPayment.Enabled Then
                TabPS_Credit.SelectedTab = TabGrafPayment
                tbD_PLAT.Focus()
            Else
                TabPS_Credit.SelectedTab = TabInOrganization
                chkF2_R65_MFK.Focus()
            End If
        End If
    End Sub

    Private Sub tbF2_R62_G3_DATE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R62_G3_DATE.LostFocus
        Call FormatInputDate(tbF2_R62_G3_DATE)
    End Sub

    Private Sub tbF2_R62_G3_DATE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R62_G3_DATE.TextChanged
        Call FiltrInputDate(tbF2_R62_G3_DATE)
    End Sub

End Class
End Namespace
