' Loads and lays out two read-only grids for the credit form, and handles the controls that pick,
' add or edit the contract a record is linked to. One grid lists the changes stored for the
' current record; the other lists the counterparties and countries of the selected contract. Each
' loader fills a DataSet from a stored procedure, binds the grid, and builds a table style that
' shows only the named columns. The contract buttons open dialog forms and reload the contract
' through Read_DOGOVOR only when the selection actually changed. Date boxes share one pattern: no
' text is selected on focus, input is filtered on each change, and it is formatted on leaving.
Imports System.Data
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    '******************************
    '*** по Доп.соглашениям
    '******************************

    Public Shared Sub Load_ZADOL(ByVal pID As Integer)
        ' загрузка данных в грид FPS_IZMEN_ZADOL
        Dim dsData As DataSet
        ' Load_ZADOL is Shared, so it reads the record keys through the class name and works on
        ' the grid and buttons held in FGridZadol, FBtnEditZadol, FBtnAddZadol and FBtnDelZadol,
        ' not on the instance controls.
        Dim da As SqlDataAdapter

        dsData = New DataSet()

        Try
            da = New SqlDataAdapter("EXECUTE U_PS_IZMEN_ZADOL_SELECT" _
             & " @RESIDENT_ID = " + FrmPS_Credit_138I.RESIDENT_ID_Saved.ToString _
             & ", @PS_ID       = " + FrmPS_Credit_138I.ID_Saved.ToString _
             , [GLOBAL].gConString)
            ' The table name given to Fill must match both DataMember and the style's MappingName;
            ' otherwise the style below is not applied to the grid.
            da.Fill(dsData, "U_PS_IZMEN_ZADOL")

            ' Old styles are cleared before rebinding so a style from an earlier load cannot
            ' attach to the new table.
            FGridZadol.TableStyles.Clear()
            FGridZadol.DataSource = dsData
            FGridZadol.DataMember = "U_PS_IZMEN_ZADOL"

            Dim ts As New DataGridTableStyle
            Dim i As Integer
            ' j counts the column styles added and is stored with the style for positioning later;
            ' if the procedure returns all eight named columns plus one other, j ends at 8.
            Dim j As Integer
            Dim NameColumn As Object
            Dim NameColumnStr As String
            j = 0
            j = 0
            ts.GridColumnStyles.Clear()

            ' Enable sorting for the table.
            ts.AllowSorting = True

            ts.ReadOnly = True
            ts.ColumnHeadersVisible = True
            ts.MappingName = "U_PS_IZMEN_ZADOL"

            ' заголовок строки DataGridTableStyle - иначе при ReadOnly=True не будет стрелки текущей записи
            ts.RowHeadersVisible = True

            ts.AlternatingBackColor = Color.LightGray
            ts.BackColor = Color.WhiteSmoke
            ts.PreferredRowHeight = 19

            ' даты значений
            For i = 0 To dsData.Tables(0).Columns.Count - 1
                ' форматирование круглое - иначе в версии MS SQL 2005 почему-то все столбцы Visible
                NameColumn = New DataGridTextBoxColumn
                With NameColumn
                    .ReadOnly = True
                    .NullText = ""
                    .Alignment = HorizontalAlignment.Left
                End With

                ' Names are trimmed before comparing, so a column returned as "SUMK " still
                ' matches.
                NameColumnStr = VB.Trim(dsData.Tables(0).Columns(i).ColumnName)
                If NameColumnStr = "IZM_ID" Then
                    With NameColumn
                        .MappingName = "IZM_ID"
                        ' A width of 0 keeps the key column in the style, so the grid can be
                        ' searched by IZM_ID later, while nothing of it is visible.
                        .width = 0
                    End With
                    ts.GridColumnStyles.Add(NameColumn)
                    j = j + 1

                ElseIf NameColumnStr = "D_IZM" Then
                    With NameColumn
                        .HeaderText = "Дата изменения"
                        .MappingName = "D_IZM"
                        .width = 100
                        .Alignment = HorizontalAlignment.Center
                        .format = "dd.MM.yyyy"
                    End With
                    ts.GridColumnStyles.Add(NameColumn)
                    j = j + 1

                ElseIf NameColumnStr = "DESCRIPTION" Then
                    With NameColumn
                        .HeaderText = "Вид изменения"
                        .MappingName = "DESCRIPTION"
                        .width = 100
                        .Alignment = HorizontalAlignment.Left
                    End With
                    ts.GridColumnStyles.Add(NameColumn)
                    j = j + 1

                ElseIf NameColumnStr = "VALK" Then
                    With NameColumn
                        .HeaderText = "Код валюты"
                        .MappingName = "VALK"
                        .width = 120
                        .Alignment = HorizontalAlignment.Center
                    End With
                    ts.GridColumnStyles.Add(NameColumn)
                    j = j + 1

                ElseIf NameColumnStr = "SUMK" Then
                    With NameColumn
                        .HeaderText = "Сумма"
                        .MappingName = "SUMK"
                        .width = 150
                        .Alignment = HorizontalAlignment.Right
                    End With
                    ts.GridColumnStyles.Add(NameColumn)
                    j = j + 1

                ElseIf NameColumnStr = "PRIM" Then
                    With NameColumn
                        .HeaderText = "Примечание"
                        .MappingName = "PRIM"
                        .width = 150
                        .Alignment = HorizontalAlignment.Left
                    End With
                    ts.GridColumnStyles.Add(NameColumn)
                    j = j + 1

                ElseIf NameColumnStr = "D_LOAD" Then
                    With NameColumn
                        .HeaderText = "Дата приёма/загрузки из Xml-файла"
                        .MappingName = "D_LOAD"
                        .width = 120
                        .Alignment = HorizontalAlignment.Center
                        .format = "dd.MM.yyyy HH:mm"
                    End With
                    ts.GridColumnStyles.Add(NameColumn)
                    j = j + 1

                ElseIf NameColumnStr = "SRC_LOAD" Then
                    With NameColumn
                        .HeaderText = "Источник Xml-файла"
                        .MappingName = "SRC_LOAD"
                        .width = 120
                        .Alignment = HorizontalAlignment.Center
                    End With
                    ts.GridColumnStyles.Add(NameColumn)
                    j = j + 1

                End If
            Next

            ' The style and its column count are kept in shared fields because PositionInGrid is
            ' given both after the load.
            FrmPS_Credit_138I.tsgridZADOL = ts
            FrmPS_Credit_138I.tsgridZADOLColumnsCount = j

            FGridZadol.TableStyles.Clear()
            FGridZadol.TableStyles.Add(ts)

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_PS_IZMEN_ZADOL_SELECT: " + vbCrLf + ex.ToString(), "Сообщение")
            Exit Sub
        Finally
            [GLOBAL].gConString.Close()
        End Try
        ' установка в грид текущей строки и колонки
        If FGridZadol.CurrentRowIndex >= 0 And dsData.Tables(0).Rows.Count > 0 Then
            FGridZadol.Select(FGridZadol.CurrentRowIndex)
            ' PositionInGrid is handed the grid, row count, style, column count, the key column
            ' IZM_ID and pID; it is only called when the table has rows and a current row exists.
            VELVATIX.REFRESH.PositionInGrid("FrmPS_Credit_138I(ZADOL)", 0, FGridZadol, dsData.Tables(0).Rows.Count, tsgridZADOL, tsgridZADOLColumnsCount, "IZM_ID", pID)
        End If

        ' Edit and delete need a selected row, so they are turned off when the procedure returns
        ' no rows.
        If dsData.Tables(0).Rows.Count > 0 Then
            FBtnEditZadol.Enabled = True
            FBtnDelZadol.Enabled = True
        Else
            FBtnEditZadol.Enabled = False
            FBtnDelZadol.Enabled = False
        End If
        ' This check comes after the row-count check so the AUDIT role always loses add and
        ' delete, even when rows exist; edit is left as the row count set it.
        If [GLOBAL].gUserRole = "AUDIT" Then
            FBtnAddZadol.Enabled = False
            FBtnDelZadol.Enabled = False
        End If

    End Sub

    Private Sub gridZADOL_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridZADOL.Paint
        ' Reselecting on every repaint keeps the current row highlighted after the grid redraws,
        ' for example after sorting or scrolling.
        If gridZADOL.CurrentRowIndex >= 0 Then
            gridZADOL.Select(gridZADOL.CurrentRowIndex)
        End If
    End Sub
    Private Sub gridZADOL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridZADOL.DoubleClick
        ' PerformClick raises Click only when the button can be selected, so a double-click does
        ' nothing while edit is disabled by an empty grid.
        btnEditZadol.PerformClick()
    End Sub


    Private Sub btnFindDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        ' The current contract keys are saved first so the code can tell whether the dialog
        ' changed the selection.
        Dim hDOG_ID As Int32 = DOG_ID_Saved
        Dim hDOG_NPP As Int32 = DOG_NPP_Saved
        Dim _FrmFindBIK_SWIFT As New FrmFindBIK_SWIFT
        ' The Tag tells the shared search dialog which kind of lookup it was opened for.
        _FrmFindBIK_SWIFT.Tag = "DOGOVOR_CREDIT_138I"
        _FrmFindBIK_SWIFT.ShowDialog()

        ' Reloading only when either key differs avoids a round trip when the dialog is closed
        ' without a new choice.
        If DOG_ID_Saved <> hDOG_ID Or DOG_NPP_Saved <> hDOG_NPP Then
            Read_DOGOVOR()
        End If
    End Sub

    Private Sub tbD_PRED_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter is swallowed and focus moves forward to the next tab stop, wrapping at the
            ' end, so Enter acts like Tab in the date fields.
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub tbD_PRED_PEREOF_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED_PEREOF.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub tbD_PRED_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.GotFocus
        ' Clearing the selection on focus stops the first keystroke from replacing the whole date.
        tbD_PRED.SelectionLength = 0
    End Sub
    Private Sub tbD_PRED_PEREOF_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_PEREOF.GotFocus
        tbD_PRED_PEREOF.SelectionLength = 0
    End Sub
    Private Sub tbD_PRED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.LostFocus
        ' Formatting runs on leaving the box, after filtering has already run on each keystroke in
        ' TextChanged.
        Common.FormatInputDate(tbD_PRED)
    End Sub
    Private Sub tbD_PRED_PEREOF_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_PEREOF.LostFocus
        Common.FormatInputDate(tbD_PRED_PEREOF)
    End Sub
    Private Sub tbD_PRED_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED.TextChanged
        Common.FiltrInputDate(tbD_PRED)
    End Sub
    Private Sub tbD_PRED_PEREOF_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_PEREOF.TextChanged
        Common.FiltrInputDate(tbD_PRED_PEREOF)
    End Sub

    Private Sub btnAddDOG_ID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDOG_ID.Click

        ' вызов процедуры добавления нового ДОГОВра и загрузка его в текущую форму
        [GLOBAL].gLastAddedID.DOG_ID = Nothing
        [GLOBAL].gLastAddedID.DOG_NPP = Nothing

        Dim Frm As New FrmDOGOVOR_Credit
        ' Both flags True open the form to create a new contract together with its first numbered
        ' entry.
        Frm.Priz_ADD_DOG = True
        Frm.Priz_ADD_NPP = True
        Frm.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        Frm.DOG_ID_Saved = Nothing
        ' Only the first character of the contract code combo text is passed; text "1 ..." gives
        ' "1", and an empty combo gives an empty string.
        Frm.strVID_DOG = Mid(cmbKodContract.Text, 1, 1)
        Frm.ShowDialog()

        ' Both keys must be positive; if the dialog was cancelled they stay 0 and the current
        ' contract is kept.
        If [GLOBAL].gLastAddedID.DOG_ID > 0 And [GLOBAL].gLastAddedID.DOG_NPP > 0 Then
            DOG_ID_Saved = [GLOBAL].gLastAddedID.DOG_ID
            DOG_NPP_Saved = [GLOBAL].gLastAddedID.DOG_NPP
            Read_DOGOVOR()
        End If
    End Sub
    Private Sub btnAddDOG_NPP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddDOG_NPP.Click

        ' Comparing an Integer with Nothing tests for 0, meaning no contract has been chosen yet.
        If DOG_ID_Saved = Nothing Then
            VB.MsgBox("Кредитный договор не выбран", vbInformation, "Добавление доп.соглашения к выбранному Кредитному договору")
            Exit Sub
        Else
            ' вызов процедуры добавления нового ДОП.СОГЛАШЕНИЯ и загрузка его в текущую форму
            [GLOBAL].gLastAddedID.DOG_ID = Nothing
            [GLOBAL].gLastAddedID.DOG_NPP = Nothing

            Dim Frm As New FrmDOGOVOR_Credit
            ' False for the contract and True for the number open the form to add a new numbered
            ' entry to the existing contract given in DOG_ID_Saved.
            Frm.Priz_ADD_DOG = False
            Frm.Priz_ADD_NPP = True
            Frm.RESIDENT_ID_Saved = RESIDENT_ID_Saved
            Frm.DOG_ID_Saved = DOG_ID_Saved
            Frm.ShowDialog()

            If [GLOBAL].gLastAddedID.DOG_ID > 0 And [GLOBAL].gLastAddedID.DOG_NPP > 0 Then
                DOG_ID_Saved = [GLOBAL].gLastAddedID.DOG_ID
                DOG_NPP_Saved = [GLOBAL].gLastAddedID.DOG_NPP
                Read_DOGOVOR()
            End If

        End If

    End Sub
    Private Sub btnEditDogovor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditDogovor.Click

        ' Editing needs both the contract and its entry number; either being 0 stops here.
        If DOG_ID_Saved = Nothing Or DOG_NPP_Saved = Nothing Then
            VB.MsgBox("Кредитный договор не выбран", vbInformation, "Коррекция выбранного Кредитного договора")
            Exit Sub
        End If

        Dim Frm As New FrmDOGOVOR_Credit
        ' Both flags False open the form on the existing contract and entry for changes.
        Frm.Priz_ADD_DOG = False
        Frm.Priz_ADD_NPP = False

        Frm.RESIDENT_ID_Saved = RESIDENT_ID_Saved
        Frm.DOG_ID_Saved = DOG_ID_Saved
        Frm.DOG_NPP_Saved = DOG_NPP_Saved
        Frm.ShowDialog()


        ' The contract is reread unconditionally, because the edit dialog reports no result and
        ' the data may have changed.
        Read_DOGOVOR()

    End Sub

    Private Sub tbF2_R62_G3_DATE_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R62_G3_DATE.GotFocus
        tbF2_R62_G3_DATE.SelectionLength = 0
    End Sub
    Private Sub tbF2_R62_G3_DATE_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbF2_R62_G3_DATE.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter here ends the section, so it jumps to the repayment schedule tab and puts
            ' focus on its first check box instead of the next tab stop.
            TabPS_Credit.SelectedTab = TabGRAF_VOZVRAT
            chkF2_R9_1_1.Focus()
        End If
    End Sub
    Private Sub tbF2_R62_G3_DATE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R62_G3_DATE.LostFocus
        Common.FormatInputDate(tbF2_R62_G3_DATE)
    End Sub
    Private Sub tbF2_R62_G3_DATE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R62_G3_DATE.TextChanged
        Common.FiltrInputDate(tbF2_R62_G3_DATE)
    End Sub

    Private Sub gridDOGOVOR_IN_PART_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridDOGOVOR_IN_PART.Paint
        If gridDOGOVOR_IN_PART.CurrentRowIndex >= 0 Then
            ' Same repaint reselection as the changes grid, keeping the current row marked.
            gridDOGOVOR_IN_PART.Select(gridDOGOVOR_IN_PART.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Unlike Load_ZADOL, this loader reuses the instance style tsgridDOGOVOR_IN_PART and its
    ''' counter, resetting both at the start so repeated loads do not add duplicate columns; pID is
    ''' not read.
    ''' </summary>
    Private Sub Load_DOGOVOR_IN_PART(ByVal pID As Integer)
        ' загрузка данных в грид gridDOGOVOR_IN_PART
        Dim dsData As DataSet
        Dim da As SqlDataAdapter

        dsData = New DataSet()

        Try
            ' The rows are keyed by resident, contract and entry number, so this must run after
            ' DOG_ID_Saved and DOG_NPP_Saved are set.
            da = New SqlDataAdapter("EXECUTE U_DOGOVOR_IN_PART_SELECT" _
             + " @RESIDENT_ID    = " + RESIDENT_ID_Saved.ToString _
             + ", @DOG_ID         = " + DOG_ID_Saved.ToString _
             + ", @DOG_NPP        = " + DOG_NPP_Saved.ToString _
             , [GLOBAL].gConString)
            da.Fill(dsData, "U_DOGOVOR_IN_PART")

            gridDOGOVOR_IN_PART.TableStyles.Clear()
            gridDOGOVOR_IN_PART.DataSource = dsData
            gridDOGOVOR_IN_PART.DataMember = "U_DOGOVOR_IN_PART"

            tsgridDOGOVOR_IN_PARTColumnsCount = 0
            tsgridDOGOVOR_IN_PART.GridColumnStyles.Clear()

            ' Enable sorting for the table.
            tsgridDOGOVOR_IN_PART.AllowSorting = True

            tsgridDOGOVOR_IN_PART.ReadOnly = True
            ' Column headers are hidden in this grid, unlike the changes grid, so the header texts
            ' below are never shown.
            tsgridDOGOVOR_IN_PART.ColumnHeadersVisible = False
            tsgridDOGOVOR_IN_PART.MappingName = "U_DOGOVOR_IN_PART"

            ' заголовок строки DataGridTableStyle - иначе при ReadOnly=True не будет стрелки текущей записи
            tsgridDOGOVOR_IN_PART.RowHeadersVisible = True

            tsgridDOGOVOR_IN_PART.AlternatingBackColor = Color.LightGray
            tsgridDOGOVOR_IN_PART.BackColor = Color.WhiteSmoke
            tsgridDOGOVOR_IN_PART.PreferredRowHeight = 19

            If dsData.Tables(0).Rows.Count <= 0 Then
            End If

            ' даты значений
            Dim NameColumn As Object
            Dim NameColumnStr As String
            Dim i As Integer

            ' As above, only the four matched columns get styles, and PARTNER_ID is kept at zero
            ' width as a hidden key.
            For i = 0 To dsData.Tables(0).Columns.Count - 1
                ' форматирование круглое - иначе в версии MS SQL 2005 почему-то все столбцы Visible
                NameColumn = New DataGridTextBoxColumn
                With NameColumn
                    .ReadOnly = True
                    .NullText = ""
                    .Alignment = HorizontalAlignment.Left
                End With

                NameColumnStr = VB.Trim(dsData.Tables(0).Columns(i).ColumnName)

                If NameColumnStr = "PARTNER_ID" Then
                    With NameColumn
                        .HeaderText = "PARTNER_ID"
                        .MappingName = "PARTNER_ID"
                        .width = 0
                    End With
                    tsgridDOGOVOR_IN_PART.GridColumnStyles.Add(NameColumn)
                    ' The counter ends at 4 when the procedure returns all four named columns.
                    tsgridDOGOVOR_IN_PARTColumnsCount = tsgridDOGOVOR_IN_PARTColumnsCount + 1

                ElseIf NameColumnStr = "NAMEP" Then
                    With NameColumn
                        .HeaderText = "Наименование иностранного контрагента"
                        .MappingName = "NAMEP"
                        .width = 250
                    End With
                    tsgridDOGOVOR_IN_PART.GridColumnStyles.Add(NameColumn)
                    tsgridDOGOVOR_IN_PARTColumnsCount = tsgridDOGOVOR_IN_PARTColumnsCount + 1
                ElseIf NameColumnStr = "KODS" Then
                    With NameColumn
                        .HeaderText = "Код страны"
                        .MappingName = "KODS"
                        .width = 80
                        .Alignment = HorizontalAlignment.Center
                    End With
                    tsgridDOGOVOR_IN_PART.GridColumnStyles.Add(NameColumn)
                    tsgridDOGOVOR_IN_PARTColumnsCount = tsgridDOGOVOR_IN_PARTColumnsCount + 1

                ElseIf NameColumnStr = "NAMES" Then
                    With NameColumn
                        .HeaderText = "Наименование страны"
                        .MappingName = "NAMES"
                        .width = 250
                        .Alignment = HorizontalAlignment.Left
                    End With
                    tsgridDOGOVOR_IN_PART.GridColumnStyles.Add(NameColumn)
                    tsgridDOGOVOR_IN_PARTColumnsCount = tsgridDOGOVOR_IN_PARTColumnsCount + 1
                End If
            Next

            gridDOGOVOR_IN_PART.TableStyles.Clear()
            gridDOGOVOR_IN_PART.TableStyles.Add(tsgridDOGOVOR_IN_PART)

            ' установка в грид текущей строки и колонки
            If gridDOGOVOR_IN_PART.CurrentRowIndex >= 0 Then
                gridDOGOVOR_IN_PART.Select(gridDOGOVOR_IN_PART.CurrentRowIndex)
            End If

        Catch ex As Exception
            ' Only the exception message is shown, with the form caption as title; nothing runs
            ' after the Try, so no further cleanup is needed.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_IN_PART_SELECT: " + vbCrLf + ex.Message.ToString(), Me.Text)
        Finally
            [GLOBAL].gConString.Close()
        End Try
    End Sub

    Private Sub tbNPP_PS_PEREVOD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNPP_PS_PEREVOD.TextChanged
        ' The entry number box is filtered to numeric input on each change.
        Common.FiltrInputNumber(tbNPP_PS_PEREVOD)
    End Sub
End Class
End Namespace
