' Edits and deletes the selected re-registration record of the current PS, loads and manages two
' read-mostly grids (other-bank payments and confirmation certificates), and saves the grid column
' setups when the form closes. Every database call follows one pattern: build an EXECUTE string
' that embeds RESIDENT_ID_Saved and ID_Saved and passes user-entered values as parameters, then
' fill a DataSet through SqlDataAdapter. For modifying procedures, it reads the RC column of the
' first returned row and branches on that code. Each grid keeps shared state in form fields: a
' table style built once, its column count, the last row count, and a global user or default flag.
' The load methods, the row counter label, the context menus and the tuning handlers all read this
' state. In user mode, the column widths are saved before switching away or opening the tuning
' dialog, so a later rebuild of the style does not lose them.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the edited re-registration fields to U_PS_MOD_UPDATE for the row selected in
    ''' gridPS_MOD. On success (RC 0) it reloads the list and stays on that record; any other code
    ''' is reported and the form keeps the user's input.
    ''' </summary>
    Private Sub btnEditPS_MOD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditPS_MOD.Click
        Dim SQLText As String
        Dim SQLdr As SqlDataAdapter
        Dim DS As New DataSet
        Dim intRC As Integer

        ' Check_PS_MOD returning False stops the edit before any database work, so no procedure is
        ' called for unvalidated input.
        If Not Check_PS_MOD() Then Exit Sub

        Try
            SQLText = "EXECUTE U_PS_MOD_UPDATE "
            ' The two IDs are concatenated into the text as numbers, while the remaining values
            ' travel as SqlParameters; the dates arrive already formatted for SQL by
            ' Common.FormatDateForSQL.
            SQLText = SQLText & "@RESIDENT_ID      = " & RESIDENT_ID_Saved.ToString & ", "
            SQLText = SQLText & "@PS_ID            = " & ID_Saved.ToString & ", "
            SQLText = SQLText & "@MOD_ID           = @MOD_ID, "
            SQLText = SQLText & "@N_PS_MOD         = @N_PS_MOD,  "
            SQLText = SQLText & "@D_PS_MOD         = " & Common.FormatDateForSQL(tbD_PS_MOD.Text) & ", "
            SQLText = SQLText & "@N_DOC_PEREOF     = @N_DOC_PEREOF,  "
            SQLText = SQLText & "@D_SIGN_PEREOF    = " & Common.FormatDateForSQL(tbD_SIGN_PEREOF.Text.Trim) & ", "
            SQLText = SQLText & "@D_PRED_PEREOF    = " & Common.FormatDateForSQL(tbD_PRED_PEREOF.Text.Trim) & ", "
            SQLText = SQLText & "@PRIM             = @PRIM,  "
            SQLText = SQLText & "@USER_ID	        = @USER_ID, "
            ' RC is passed as 0, and the code reads the procedure's verdict from the RC column of
            ' the result set, not from an output parameter.
            SQLText = SQLText & "@RC               = 0"

            SQLdr = New SqlDataAdapter(SQLText, gConString)
            ' MOD_ID comes from the current grid row, with the column located by name through the
            ' table style. If the cell text cannot be converted, CInt throws and the Catch below
            ' reports it as a procedure error.
            SQLdr.SelectCommand.Parameters.AddWithValue("@MOD_ID", CInt(Trim(CType(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "MOD_ID")), String))))
            ' A blank text box becomes DBNull so the procedure receives NULL rather than an empty
            ' string; the same rule applies to the document number and the note below.
            SQLdr.SelectCommand.Parameters.AddWithValue("@N_PS_MOD", IIf(tbN_PS_MOD.Text.Trim.Length = 0, DBNull.Value, tbN_PS_MOD.Text.Trim))
            SQLdr.SelectCommand.Parameters.AddWithValue("@N_DOC_PEREOF", IIf(tbN_DOC_PEREOF.Text.Trim.Length = 0, DBNull.Value, tbN_DOC_PEREOF.Text.Trim))
            SQLdr.SelectCommand.Parameters.AddWithValue("@PRIM", IIf(tbPRIM_PS_MOD.Text.Trim.Length = 0, DBNull.Value, tbPRIM_PS_MOD.Text.Trim))
            SQLdr.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)
            SQLdr.Fill(DS)
            ' Assumes the procedure returns at least one row with an RC column. An empty result
            ' throws here and ends up in the Catch.
            intRC = DS.Tables(0).Rows(0).Item("RC")
            Select Case intRC
                ' Each known code maps to its own message. Code 40 (duplicate re-registration
                ' number) also moves focus back to the number box so the user can correct it.
                Case 10
                    Common.MsgError("Ошибка при обновлении информации.", Me.Text)
                    Exit Sub
                Case 40
                    Common.MsgError("Дублирование номера переоформления.", Me.Text)
                    tbN_PS_MOD.Focus()
                    Exit Sub
                Case 100
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 200
                    Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Информация изменена.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                    ' The MOD_ID is read from the grid again and passed to Load_PS_MOD while the
                    ' grid still shows the old data, so the reload can stay on the edited record.
                    Load_PS_MOD(CType(Trim(CType(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "MOD_ID")), String)), Integer))
                    tbN_PS_MOD.Focus()
                    Exit Sub
                ' An unknown RC is reported with the raw code under a programmer-facing caption,
                ' so new procedure codes appear here rather than passing silently.
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_PS_MOD_UPDATE: " & intRC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select
        Catch SQLExc As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_PS_MOD_UPDATE: " & Chr(13) & Chr(10) & SQLExc.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' The shared connection is closed in Finally, so it is released after success, a
            ' reported RC or an exception alike.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the selected re-registration record through U_PS_MOD_DELETE after a confirmation,
    ''' then reloads the list. The RC codes match the update procedure, except there is no duplicate
    ''' case.
    ''' </summary>
    Private Sub btnDelPS_MOD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelPS_MOD.Click
        Dim SQLText As String
        Dim SQLdr As SqlDataAdapter
        Dim DS As New DataSet
        Dim intRC As Integer
        Dim intResult As Integer

        ' A negative CurrentRowIndex means no row is selected; returning here keeps the later grid
        ' read from using an invalid index.
        If gridPS_MOD.CurrentRowIndex < 0 Then
            MsgBox("Запись с информацией о переоформлении ПС не выбрана.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete. MsgBox
        ' returns 1 only for OK, which is the value tested below.
        intResult = MsgBox("Вы действительно хотите удалить информацию о переоформлении ПС ?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Me.Text)

        ' Если - Да
        If intResult = 1 Then
            Try
                SQLText = "EXECUTE U_PS_MOD_DELETE  "
                SQLText = SQLText & "@RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", "
                SQLText = SQLText & "@PS_ID       = " & ID_Saved.ToString & ", "
                SQLText = SQLText & "@MOD_ID      = @MOD_ID, "
                SQLText = SQLText & "@USER_ID     = @USER_ID, "
                SQLText = SQLText & "@RC          = 0"

                SQLdr = New SqlDataAdapter(SQLText, gConString)
                SQLdr.SelectCommand.Parameters.AddWithValue("@MOD_ID", CInt(Trim(CType(gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "MOD_ID")), String))))
                SQLdr.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)
                SQLdr.Fill(DS)

                intRC = DS.Tables(0).Rows(0).Item("RC")

                Select Case intRC
                    Case 10
                        Common.MsgError("Ошибка при удалении информации.", Me.Text)
                        Exit Sub
                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", Me.Text)
                        Exit Sub
                    Case 200
                        Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                        Exit Sub
                    Case 0
                        MsgBox("Информация удалена.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                        ' Zero is passed because the deleted record no longer exists to be
                        ' positioned on.
                        Load_PS_MOD(0)
                        tbN_PS_MOD.Focus()
                        Exit Sub
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_PS_MOD_DELETE: " & intRC.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select

            Catch SQLExc As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_PS_MOD_DELETE: " & Chr(13) & Chr(10) & SQLExc.Message.ToString, Me.Text)
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    Private Sub tbPRIM_PS_MOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM_PS_MOD.KeyDown
        ' При нажатии клавиши Enter в поле примечания переоформления ПС переходим на закладку TabPS_DR.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Switching the tab before calling Focus matters, because a control on a hidden tab
            ' page cannot take focus.
            TabPS_Contract.SelectedTab = TabPS_DR
            tbN_PS_DR.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the whole current row highlighted and updates the "current / total" label. For
    ''' example, with the cursor on the third of 12 rows (CurrentRowIndex 2), the label reads "3 /
    ''' 12".
    ''' </summary>
    Private Sub gridOPLATA_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridOPLATA.CurrentCellChanged
        If FGridOPLATA.CurrentRowIndex >= 0 Then
            FGridOPLATA.Select(FGridOPLATA.CurrentRowIndex)
        End If
        ' The total comes from intGridOPLATARowCount, which Load_OPLATA_VBK sets. An empty grid
        ' shows "0 / 0" instead of "0 / 0" built from index -1 + 1.
        LbCountOPLATA.Text = CType(IIf(intGridOPLATARowCount = 0, "0 / 0", CStr(FGridOPLATA.CurrentRowIndex + 1).ToString & " / " & intGridOPLATARowCount.ToString), String)
    End Sub

    Private Sub gridSPR_CONFIRM_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSPR_CONFIRM.CurrentCellChanged
        If FGridSPR_CONFIRM.CurrentRowIndex >= 0 Then
            FGridSPR_CONFIRM.Select(FGridSPR_CONFIRM.CurrentRowIndex)
        End If
        LbCountSPR_CONFIRM.Text = CType(IIf(intGridSPR_CONFIRMRowCount = 0, "0 / 0", CStr(FGridSPR_CONFIRM.CurrentRowIndex + 1).ToString & " / " & intGridSPR_CONFIRMRowCount.ToString), String)
    End Sub

    ''' <summary>
    ''' Refreshes the other-bank payments grid and keeps the cursor on the row that was selected
    ''' before the refresh. The wait cursor and Refresh make the busy state visible before the
    ''' blocking query starts.
    ''' </summary>
    Private Sub btnShowOPLATA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowOPLATA.Click
        Dim intOPL_VBK_ID As Integer = 0

        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()

        If gridOPLATA.CurrentRowIndex >= 0 Then
            ' The OPL_VBK_ID of the current row is captured before reloading, because the reload
            ' replaces the grid's data. It stays 0 when nothing is selected.
            intOPL_VBK_ID = CInt(Trim(gridOPLATA.Item(gridOPLATA.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridOPLATA, tsGridOPLATAColumnsCount, "OPL_VBK_ID"))))
        End If

        Load_OPLATA_VBK(intOPL_VBK_ID)

        Cursor.Current = Cursors.Default
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Rebinds FGridOPLATA to a fresh DataSet whose table is named U_OPLATA_VBK. The table style is
    ''' built only on the first load, the row count and label are updated, and the grid is
    ''' positioned on pID. Callers pass 0 when there is nothing to return to.
    ''' </summary>
    Private Sub Load_OPLATA_VBK(ByVal pID As Integer)
        ' Процедура выполняет выборку из базы данных всех записей с Платежами другого банка для выбранного Паспорта сделки и
        ' заполняет ими грид "Платежи другого банка" на форме.
        Dim SQLText As String
        Dim SQLdr As SqlDataAdapter
        Dim DS As New DataSet

        Try
            SQLText = "EXECUTE U_OPLATA_VBK_SELECT "
            SQLText = SQLText & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ","
            SQLText = SQLText & " @PS_ID       = " & ID_Saved.ToString

            SQLdr = New SqlDataAdapter(SQLText, gConString)
            ' The table name given here must match the DataMember set below and the mapping name
            ' that SetTSForGrids uses, otherwise the style would not apply to the bound table.
            SQLdr.Fill(DS, "U_OPLATA_VBK")

            ' Грид OPLATA -  Платежи другого банка  -------------
            ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
            FGridOPLATA.TableStyles.Remove(tsGridOPLATA)

            FGridOPLATA.DataSource = DS
            FGridOPLATA.DataMember = "U_OPLATA_VBK"
            ' The style is built only while tsGridOPLATA is Nothing, so every later load reuses
            ' the same style and the column setup is not re-read from settings on each refresh.
            If tsGridOPLATA Is Nothing Then
                TSGrids.SetTSForGrids("FrmPS_Contract_OPLATA", "U_OPLATA_VBK", tsGridOPLATA, tsGridOPLATAColumnsCount, gGridFrmPS_OPLATA, gGridFrmPS_OPLATA_Flag_User)
            End If
            ' Clearing before adding leaves exactly one style in the collection, even if
            ' SetTSForGrids has already attached one.
            FGridOPLATA.TableStyles.Clear()
            FGridOPLATA.TableStyles.Add(tsGridOPLATA)

            ' Отображаем количество строк в гриде Платежи другого банка
            intGridOPLATARowCount = DS.Tables(0).Rows.Count
            ' The row index is read right after rebinding, so the label reflects the grid's
            ' position after the new data arrived, with the same "0 / 0" rule as the cell-change
            ' handler.
            LbCountOPLATA.Text = CType(IIf(intGridOPLATARowCount = 0, "0 / 0", CStr(FGridOPLATA.CurrentRowIndex + 1).ToString & " / " & intGridOPLATARowCount.ToString), String)

            ' Positioning is attempted only when the grid has a current row; with no rows,
            ' PositionInGrid is not called at all.
            If FGridOPLATA.CurrentRowIndex >= 0 Then
                FGridOPLATA.Select(FGridOPLATA.CurrentRowIndex)
                ' Позиционируемся на строку с ID, которая передана в эту процедуру. (Если она была передана)
                VELVATIX.REFRESH.PositionInGrid("FrmPS_Contract(U_OPLATA_VBK)", 0, FGridOPLATA, intGridOPLATARowCount, tsGridOPLATA, tsGridOPLATAColumnsCount, "OPL_VBK_ID", pID)
            End If
            '---------------------------------------------------

        Catch SQLExc As Exception
            ' Unlike the update and delete handlers, this shows SQLExc.ToString, so the message
            ' includes the stack trace as well as the text.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_VBK_SELECT: " & Chr(13) & Chr(10) & SQLExc.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets the payments context menu items just before it opens. Adding and tuning need a built
    ''' table style, while edit, delete and the use/not-use toggles need a current row.
    ''' </summary>
    Private Sub CntMnuOplata_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CntMnuOplata.Popup
        ' Разрешаем  добавление платежей другого банка.
        MnuAddOplata.Enabled = True
        ' Если грид Платежи другого банка будет без таблицы TS то запрещаем добавлять Платежи за другой банк 
        If tsGridOPLATA Is Nothing Then MnuAddOplata.Enabled = False

        ' Разрешаем редактирование, отключение, включение Платежа за другой банк, если строки существуют.
        If FGridOPLATA.CurrentRowIndex >= 0 Then
            MnuEditOplata.Enabled = True
            MnuDelOplata.Enabled = True
            MnuUseOPLATA_For_Dogovor.Enabled = True
            MnuNotUseOPLATA_For_Dogovor.Enabled = True
        Else
            MnuEditOplata.Enabled = False
            MnuDelOplata.Enabled = False
            MnuUseOPLATA_For_Dogovor.Enabled = False
            MnuNotUseOPLATA_For_Dogovor.Enabled = False
        End If

        ' Разрешаем  включение и отключение закраски строк.
        MnuColorOplata.Enabled = True
        ' Если нет закраски строк, то пункт меню предлагает её включить, иначе - отключить.
        If Not GridOPLATA_Priz_Color Then MnuColorOffOplata.Text = "Включить" Else MnuColorOffOplata.Text = "Отключить"

        ' Разрешаем настраивать таблицу TS
        MnuTunGridOplata.Enabled = True
        ' Если в строке не настроены выводимые столбцы, то нельзя настраивать
        If tsGridOPLATA Is Nothing Then MnuTunGridOplata.Enabled = False
    End Sub
    ''' <summary>
    ''' The two check marks always mirror gGridFrmPS_OPLATA_Flag_User, so exactly one of user or
    ''' default is shown as checked.
    ''' </summary>
    Private Sub MnuTunGridOplata_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGridOplata.Popup
        MnuTunGrid_UserOplata.Checked = gGridFrmPS_OPLATA_Flag_User
        MnuTunGrid_DefaultOplata.Checked = Not gGridFrmPS_OPLATA_Flag_User
    End Sub

    ''' <summary>
    ''' Re-selecting on every paint keeps the current row highlighted after redraws that would
    ''' otherwise show only the current cell.
    ''' </summary>
    Private Sub gridOPLATA_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridOPLATA.Paint
        ' Просто закрашиваем выделенную строку в гриде "Другие Платежи"
        If FGridOPLATA.CurrentRowIndex >= 0 Then
            FGridOPLATA.Select(FGridOPLATA.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Acts only when switching from default to user. It sets the flag before rebuilding the style,
    ''' because SetTSForGrids receives the flag and builds from the user's saved setup.
    ''' </summary>
    Private Sub MnuTunGrid_UserOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_UserOplata.Click
        If MnuTunGrid_UserOplata.Checked = False Then
            MnuTunGrid_UserOplata.Checked = True
            MnuTunGrid_DefaultOplata.Checked = False
            gGridFrmPS_OPLATA_Flag_User = True
            TSGrids.SetTSForGrids("FrmPS_Contract_OPLATA", "U_OPLATA_VBK", tsGridOPLATA, tsGridOPLATAColumnsCount, gGridFrmPS_OPLATA, gGridFrmPS_OPLATA_Flag_User)
        End If
    End Sub
    ''' <summary>
    ''' Saving first matters: widths the user dragged in user mode would otherwise be lost when the
    ''' style is rebuilt in default mode.
    ''' </summary>
    Private Sub MnuTunGrid_DefaultOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_DefaultOplata.Click
        ' Если до этого курсор стоял на "как у пользователя", то  сохраняем измененные установки грида
        If gGridFrmPS_OPLATA_Flag_User Then TSGrids.SaveUsersWidthColForGrid(tsGridOPLATA, tsGridOPLATAColumnsCount, gGridFrmPS_OPLATA)
        MnuTunGrid_DefaultOplata.Checked = True
        MnuTunGrid_UserOplata.Checked = False
        gGridFrmPS_OPLATA_Flag_User = False
        TSGrids.SetTSForGrids("FrmPS_Contract_OPLATA", "U_OPLATA_VBK", tsGridOPLATA, tsGridOPLATAColumnsCount, gGridFrmPS_OPLATA, gGridFrmPS_OPLATA_Flag_User)
    End Sub
    ''' <summary>
    ''' Opens the shared tuning dialog for the payments grid, identified to the dialog by its Tag
    ''' key. Any current user widths are saved first so the dialog works from them.
    ''' </summary>
    Private Sub MnuTunGrid_ModOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_ModOplata.Click
        ' Если в данный момент выбран режим настроек пользователя, то сохраняем его установки ширины столбцов
        If gGridFrmPS_OPLATA_Flag_User Then TSGrids.SaveUsersWidthColForGrid(tsGridOPLATA, tsGridOPLATAColumnsCount, gGridFrmPS_OPLATA)
        Dim Frm As New FrmTSGridsTuning
        Frm.Tag = "FrmPS_Contract_OPLATA"
        Frm.ShowDialog()
        Frm.Dispose()
        ' The check marks are re-synced from the global flag after the dialog closes, since the
        ' flag is what the grid code reads.
        MnuTunGrid_UserOplata.Checked = gGridFrmPS_OPLATA_Flag_User
        MnuTunGrid_DefaultOplata.Checked = Not gGridFrmPS_OPLATA_Flag_User
    End Sub
    ''' <summary>
    ''' Saves the tuning of each grid that has a built style. Any exception is swallowed so that a
    ''' failed save never blocks closing, and the Finally still restores the cursor.
    ''' </summary>
    Private Sub FrmPS_Contract_138I_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            Cursor.Current = Cursors.WaitCursor
            Me.Refresh()
            If tsGridOPLATA IsNot Nothing Then
                TSGrids.SaveTuningForOneGridBeforeExit("FrmPS_OPLATA", tsGridOPLATA, tsGridOPLATAColumnsCount, gGridFrmPS_OPLATA_Flag_User)
            End If
            If tsGridSPR_CONFIRM IsNot Nothing Then
                TSGrids.SaveTuningForOneGridBeforeExit("FrmPS_SPR_CONFIRM", tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, gGridFrmPS_SPR_CONFIRM_Flag_User)
            End If
        Catch ex As Exception
        Finally
            Cursor.Current = Cursors.Default
            Me.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as btnShowOPLATA_Click, but for the confirmation certificates grid, keyed on the
    ''' PD_VBK_ID of the selected row, which stays 0 when nothing is selected.
    ''' </summary>
    Private Sub btnShowPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowPD.Click
        Dim intPD_VBK_ID As Integer = 0

        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()

        If gridSPR_CONFIRM.CurrentRowIndex >= 0 Then
            intPD_VBK_ID = CInt(Trim(gridSPR_CONFIRM.Item(gridSPR_CONFIRM.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, "PD_VBK_ID"))))
        End If

        Load_SPR_CONFIRM_VBK(intPD_VBK_ID)

        Cursor.Current = Cursors.Default
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Mirrors Load_OPLATA_VBK for the confirmation certificates: table name U_SPR_CONFIRM_VBK,
    ''' style built only on the first load, row counter label, and positioning on pID by the
    ''' PD_VBK_ID column.
    ''' </summary>
    Private Sub Load_SPR_CONFIRM_VBK(ByVal pID As Integer)
        ' Процедура выполняет выборку из базы данных всех записей со справками о подтверждении для выбранного Паспорта сделки и
        ' заполняет ими грид на форме.
        Dim SQLText As String
        Dim SQLdr As SqlDataAdapter
        Dim DS As New DataSet

        Try
            SQLText = "EXECUTE U_SPR_CONFIRM_VBK_SELECT "
            SQLText = SQLText & " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ","
            SQLText = SQLText & " @PS_ID       = " & ID_Saved.ToString

            SQLdr = New SqlDataAdapter(SQLText, gConString)
            SQLdr.Fill(DS, "U_SPR_CONFIRM_VBK")

            ' Грид SPR_CONFIRM - справки о подтверждении -------------
            ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
            FGridSPR_CONFIRM.TableStyles.Remove(tsGridSPR_CONFIRM)

            FGridSPR_CONFIRM.DataSource = DS
            FGridSPR_CONFIRM.DataMember = "U_SPR_CONFIRM_VBK"
            ' Builds the style only once, as in the payments grid, so a refresh keeps the current
            ' column setup.
            If tsGridSPR_CONFIRM Is Nothing Then
                TSGrids.SetTSForGrids("FrmPS_Contract_SPR_CONFIRM", "U_SPR_CONFIRM_VBK", tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, gGridFrmPS_SPR_CONFIRM, gGridFrmPS_SPR_CONFIRM_Flag_User)
            End If
            FGridSPR_CONFIRM.TableStyles.Clear()
            FGridSPR_CONFIRM.TableStyles.Add(tsGridSPR_CONFIRM)

            ' Отображаем количество строк в гриде справок о подтверждении
            intGridSPR_CONFIRMRowCount = DS.Tables(0).Rows.Count
            ' The label follows the same "current / total" rule. For example, the first of 5 rows
            ' reads "1 / 5", and an empty result reads "0 / 0".
            LbCountSPR_CONFIRM.Text = CType(IIf(intGridSPR_CONFIRMRowCount = 0, "0 / 0", CStr(FGridSPR_CONFIRM.CurrentRowIndex + 1).ToString & " / " & intGridSPR_CONFIRMRowCount.ToString), String)

            If FGridSPR_CONFIRM.CurrentRowIndex >= 0 Then
                FGridSPR_CONFIRM.Select(FGridSPR_CONFIRM.CurrentRowIndex)
                ' Позиционируемся на строку с ID, которая передана в эту процедуру. (Если она была передана)
                VELVATIX.REFRESH.PositionInGrid("FrmPS_Contract(U_SPR_CONFIRM_VBK)", 0, FGridSPR_CONFIRM, intGridSPR_CONFIRMRowCount, tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, "PD_VBK_ID", pID)
            End If
            '---------------------------------------------------

        Catch SQLExc As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_VBK_SELECT: " & Chr(13) & Chr(10) & SQLExc.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try
    End Sub

#Region "Вкладка ""Справки о подтверждении"""

    ''' <summary>
    ''' Enables the certificate menu items by the same rules as the payments menu: adding and tuning
    ''' need the table style, and row actions need a current row.
    ''' </summary>
    Private Sub CntMnuSpr_Confirm_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CntMnuSpr_Confirm.Popup
        ' Разрешаем  добавление справки о подтверждении
        MnuAddSpr_Confirm.Enabled = True
        ' Если грид справок о подтверждении будет без таблицы TS то запрещаем добавлять справки
        If tsGridSPR_CONFIRM Is Nothing Then MnuAddSpr_Confirm.Enabled = False

        ' Разрешаем редактирование, отключение, включение справки о подтверждении, если строки существуют.
        If FGridSPR_CONFIRM.CurrentRowIndex >= 0 Then
            MnuEditSpr_Confirm.Enabled = True
            MnuDelSpr_Confirm.Enabled = True
            MnuUseSpr_Confirm_For_Dogovor.Enabled = True
            MnuNotUseSpr_Confirm_For_Dogovor.Enabled = True
        Else
            MnuEditSpr_Confirm.Enabled = False
            MnuDelSpr_Confirm.Enabled = False
            MnuUseSpr_Confirm_For_Dogovor.Enabled = False
            MnuNotUseSpr_Confirm_For_Dogovor.Enabled = False
        End If

        ' Разрешаем  включение и отключение закраски строк.
        MnuColorSpr_Confirm.Enabled = True
        ' Если нет закраски строк, то пункт меню предлагает её включить, иначе - отключить.
        If Not GridSPR_CONFIRM_Priz_Color Then MnuColorOffSpr_Confirm.Text = "Включить" Else MnuColorOffSpr_Confirm.Text = "Отключить"

        ' Разрешаем настраивать таблицу TS
        MnuTunGridSpr_Confirm.Enabled = True
        ' Если в строке не настроены выводимые столбцы, то нельзя настраивать
        If tsGridSPR_CONFIRM Is Nothing Then MnuTunGridSpr_Confirm.Enabled = False
    End Sub

    ''' <summary>
    ''' Keeps the user and default check marks in step with gGridFrmPS_SPR_CONFIRM_Flag_User each
    ''' time the submenu opens.
    ''' </summary>
    Private Sub MnuTunGridSpr_Confirm_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGridSpr_Confirm.Popup
        MnuTunGrid_UserSpr_Confirm.Checked = gGridFrmPS_SPR_CONFIRM_Flag_User
        MnuTunGrid_DefaultSpr_Confirm.Checked = Not gGridFrmPS_SPR_CONFIRM_Flag_User
    End Sub

    ''' <summary>
    ''' Re-selects the current row on each repaint so its highlight survives redraws.
    ''' </summary>
    Private Sub gridSPR_CONFIRM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridSPR_CONFIRM.Paint
        ' Просто закрашиваем выделенную строку в гриде справок о подтверждении
        If FGridSPR_CONFIRM.CurrentRowIndex >= 0 Then
            FGridSPR_CONFIRM.Select(FGridSPR_CONFIRM.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Switches the certificates grid to the user setup only when it is not already checked,
    ''' setting the flag before the style is rebuilt from it.
    ''' </summary>
    Private Sub MnuTunGrid_UserSPR_CONFIRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_UserSpr_Confirm.Click
        If MnuTunGrid_UserSpr_Confirm.Checked = False Then
            MnuTunGrid_UserSpr_Confirm.Checked = True
            MnuTunGrid_DefaultSpr_Confirm.Checked = False
            gGridFrmPS_SPR_CONFIRM_Flag_User = True
            TSGrids.SetTSForGrids("FrmPS_Contract_SPR_CONFIRM", "U_SPR_CONFIRM_VBK", tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, gGridFrmPS_SPR_CONFIRM, gGridFrmPS_SPR_CONFIRM_Flag_User)
        End If
    End Sub

    ''' <summary>
    ''' The user widths are saved before the flag drops to default, because the rebuild that follows
    ''' would discard them.
    ''' </summary>
    Private Sub MnuTunGrid_DefaultSPR_CONFIRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_DefaultSpr_Confirm.Click
        ' Если до этого курсор стоял на "как у пользователя", то  сохраняем измененные установки грида
        If gGridFrmPS_SPR_CONFIRM_Flag_User Then TSGrids.SaveUsersWidthColForGrid(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, gGridFrmPS_SPR_CONFIRM)
        MnuTunGrid_DefaultSpr_Confirm.Checked = True
        MnuTunGrid_UserSpr_Confirm.Checked = False
        gGridFrmPS_SPR_CONFIRM_Flag_User = False
        TSGrids.SetTSForGrids("FrmPS_Contract_SPR_CONFIRM", "U_SPR_CONFIRM_VBK", tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, gGridFrmPS_SPR_CONFIRM, gGridFrmPS_SPR_CONFIRM_Flag_User)
    End Sub

    ''' <summary>
    ''' Saves any user widths, then opens the tuning dialog with the certificates key in Tag.
    ''' Afterwards it re-syncs the check marks from the global flag.
    ''' </summary>
    Private Sub MnuTunGrid_ModSPR_CONFIRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_ModSpr_Confirm.Click
        ' Если в данный момент выбран режим настроек пользователя, то сохраняем его установки ширины столбцов
        If gGridFrmPS_SPR_CONFIRM_Flag_User Then TSGrids.SaveUsersWidthColForGrid(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, gGridFrmPS_SPR_CONFIRM)
        Dim Frm As New FrmTSGridsTuning
        Frm.Tag = "FrmPS_Contract_SPR_CONFIRM"
        Frm.ShowDialog()
        Frm.Dispose()
        MnuTunGrid_UserSpr_Confirm.Checked = gGridFrmPS_SPR_CONFIRM_Flag_User
        MnuTunGrid_DefaultSpr_Confirm.Checked = Not gGridFrmPS_SPR_CONFIRM_Flag_User
    End Sub

#End Region

    ''' <summary>
    ''' Deletes the selected other-bank payment through U_OPLATA_VBK_DELETE after OK is confirmed
    ''' (MsgBox result 1). On RC 0 it reloads the grid with 0, since the deleted row cannot be
    ''' positioned on.
    ''' </summary>
    Private Sub MnuDelOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDelOplata.Click
        Dim SQLText As String
        Dim SQLdr As SqlDataAdapter
        Dim DS As New DataSet
        Dim intRC As Integer
        Dim intResult As Integer

        ' Checks for a selected row before asking, so the confirmation never appears for nothing.
        If gridOPLATA.CurrentRowIndex < 0 Then
            MsgBox("Платёж другого банка не выбран.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        intResult = MsgBox("Вы действительно хотите удалить Платёж другого банка?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Me.Text)

        ' Если - Да
        If intResult = 1 Then
            Try
                SQLText = "EXECUTE U_OPLATA_VBK_DELETE  "
                SQLText = SQLText & "@RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", "
                SQLText = SQLText & "@PS_ID       = " & ID_Saved.ToString & ", "
                SQLText = SQLText & "@OPL_VBK_ID  = @OPL_VBK_ID, "
                SQLText = SQLText & "@USER_ID     = @USER_ID, "
                SQLText = SQLText & "@RC          = 0"

                SQLdr = New SqlDataAdapter(SQLText, gConString)
                ' The payment ID is read from the current row by column name. A non-numeric cell
                ' makes CInt throw, which the Catch reports as a procedure error.
                SQLdr.SelectCommand.Parameters.AddWithValue("@OPL_VBK_ID", CInt(Trim(CType(gridOPLATA.Item(gridOPLATA.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridOPLATA, tsGridOPLATAColumnsCount, "OPL_VBK_ID")), String))))
                SQLdr.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)
                DS.Clear()
                SQLdr.Fill(DS)

                ' The procedure must return a row with RC. Codes 10, 100 and 200 each show their
                ' own message, and unknown codes fall through to the programmer-facing message.
                intRC = DS.Tables(0).Rows(0).Item("RC")

                Select Case intRC
                    Case 10
                        Common.MsgError("Ошибка при удалении Платежа другого банка.", Me.Text)
                        Exit Sub
                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", Me.Text)
                        Exit Sub
                    Case 200
                        Common.MsgError("Ошибка при записи даты коррекции в Паспорт сделки.", Me.Text)
                        Exit Sub

                    Case 0
                        MsgBox("Платёж другого банка удалён.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                        Load_OPLATA_VBK(0)
                        Exit Sub
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_OPLATA_VBK_DELETE: " & intRC.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select

            Catch SQLExc As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_VBK_DELETE: " & Chr(13) & Chr(10) & SQLExc.Message.ToString, Me.Text)
                Exit Sub
            Finally
                ' The connection is closed on every path, including the early Exit Sub inside the
                ' Select and the Catch.
                gConString.Close()
            End Try
        End If
    End Sub

End Class
End Namespace
