' Deletes, reloads and bulk-flags rows for three grids on the form, and keeps each grid's column
' layout in step with TSGrids settings. Every database action builds an EXECUTE text for a stored
' procedure keyed by RESIDENT_ID_Saved and ID_Saved, fills a fresh DataSet through the shared
' gConString connection, and closes that connection in a Finally block. Write actions read a
' status code from the RC column of the first returned row, and only code 0 leads to a reload.
' Loads rebind the grid, attach a table style that is built once and then reused, refresh an "n /
' total" counter and try to return to a given row id. Menu handlers switch between user and
' default column layouts through TSGrids flags, and the layouts are saved when the form closes.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the selected PS_MOD row: it requires a current row, asks for confirmation, runs
    ''' U_PS_MOD_DELETE and reacts to the returned code, reloading the list only on success.
    ''' </summary>
    Private Sub btnDelPS_MOD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelPS_MOD.Click
        Dim daGLOBAL As SqlClient.SqlDataAdapter
        Dim dsGLOBAL As New DataSet
        Dim strSQL As String
        Dim Rc As Integer
        Dim returnValue As Integer

        ' A negative index means the grid has no current row, for example when it is empty, so
        ' there is nothing to delete.
        If Me.gridPS_MOD.CurrentRowIndex < 0 Then
            MsgBox("Запись с информацией о переоформлении ПС не выбрана.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        ' DefaultButton2 makes Cancel the default, so pressing Enter on the prompt does not delete
        ' anything.
        returnValue = MsgBox("Вы действительно хотите удалить информацию о переоформлении ПС ?", MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, Me.Text)
        If returnValue = MsgBoxResult.Cancel Then Exit Sub

        Try
            ' The two saved ids are written into the text, while MOD_ID and USER_ID are sent as
            ' parameters; @RC is passed as 0 and the real code comes back as a result column, not
            ' as an output parameter.
            strSQL = "EXECUTE " + "U_PS_MOD_DELETE " + " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString() + ", @PS_ID       = " & ID_Saved.ToString & _
                     ", @MOD_ID      = @MOD_ID" & _
                     ", @USER_ID     = @USER_ID" & _
                     ", @RC          = 0"

            daGLOBAL = New SqlClient.SqlDataAdapter(strSQL, gConString)
            ' The column index is looked up by name through the table style, so the value follows
            ' the MOD_ID column even when the user has reordered or hidden columns.
            daGLOBAL.SelectCommand.Parameters.AddWithValue("@MOD_ID", gridPS_MOD.Item(gridPS_MOD.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridPS_MOD, tsgridPS_MODColumnsCount, "MOD_ID")))
            ' When gAppUserName is Nothing, an empty string is sent in its place.
            daGLOBAL.SelectCommand.Parameters.AddWithValue("@USER_ID", If(gAppUserName, String.Empty))
            daGLOBAL.Fill(dsGLOBAL)
            ' Reads RC from the first row of the first table; if the procedure returns no rows,
            ' Rows(0) throws and the Catch below reports it.
            Rc = dsGLOBAL.Tables(0).Rows(0).Item("RC")
            ' The codes map as follows: 10 is a delete failure, 100 an event-logging failure and
            ' 200 a failure writing the correction date. All three stop without a reload, 0
            ' reloads, and any other value, for example 7, gets a message with a caption meant for
            ' the programmer.
            Select Case Rc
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
                    MsgBox("Информация удалена.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
                    ' Reloads with id 0, because the deleted row's own id can no longer be
                    ' positioned on.
                    Load_PS_MOD(0)
                    Me.tbN_PS_MOD.Focus()
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_PS_MOD_DELETE: " + Rc.ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_PS_MOD_DELETE: " & ControlChars.NewLine & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Finally also runs after the Exit Sub in the Case branches and in the Catch, so the
            ' shared connection is closed on every path.
            gConString.Close()
        End Try
    End Sub

    Private Sub tbPRIM_PS_MOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM_PS_MOD.KeyDown
        ' KeyCode 13 is Enter: it moves from the last PS_MOD field to the TabPS_DR tab and puts
        ' focus in tbN_PS_DR.
        If e.KeyCode = 13 Then
            Me.TabPS_Credit.SelectedTab = Me.TabPS_DR
            Me.tbN_PS_DR.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the whole current row highlighted and updates the counter. For example, the third of
    ''' 12 rows shows "3 / 12", and an empty grid shows "0 / 0" from the row count cached by
    ''' Load_OPLATA_VBK.
    ''' </summary>
    Private Sub gridOPLATA_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridOPLATA.CurrentCellChanged
        If FGridOPLATA.CurrentRowIndex >= 0 Then FGridOPLATA.Select(FGridOPLATA.CurrentRowIndex)
        Me.LbCountOPLATA.Text = IIf(intGridOPLATARowCount = 0, "0 / 0", CStr(FGridOPLATA.CurrentRowIndex + 1).ToString + " / " + intGridOPLATARowCount.ToString)
    End Sub

    ''' <summary>
    ''' Same row highlight and "current / total" counter for the SPR_CONFIRM grid, using the count
    ''' cached by Load_SPR_CONFIRM_VBK.
    ''' </summary>
    Private Sub gridSPR_CONFIRM_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSPR_CONFIRM.CurrentCellChanged
        If FGridSPR_CONFIRM.CurrentRowIndex >= 0 Then FGridSPR_CONFIRM.Select(FGridSPR_CONFIRM.CurrentRowIndex)
        Me.LbCountSPR_CONFIRM.Text = IIf(intGridSPR_CONFIRMRowCount = 0, "0 / 0", CStr(FGridSPR_CONFIRM.CurrentRowIndex + 1).ToString + " / " + intGridSPR_CONFIRMRowCount.ToString)
    End Sub

    ''' <summary>
    ''' Reloads the OPLATA grid and tries to return to the row that was current. The OPL_VBK_ID cell
    ''' text is trimmed and converted to Integer, so it must hold a whole number.
    ''' </summary>
    Private Sub btnShowOPLATA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowOPLATA.Click
        Dim RowID As Integer

        ' Refresh paints the wait cursor before the load blocks the UI thread.
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()
        ' An id of 0 is sent when there is no current row.
        RowID = 0
        If gridOPLATA.CurrentRowIndex >= 0 Then
            RowID = CType(Trim(gridOPLATA.Item(gridOPLATA.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridOPLATA, tsGridOPLATAColumnsCount, "OPL_VBK_ID"))), Integer)
        End If
        Load_OPLATA_VBK(RowID)
        Cursor.Current = Cursors.Default
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Fills the OPLATA grid from U_OPLATA_VBK_SELECT for the saved resident and PS ids, then
    ''' positions on the row whose id is pID when the result has rows.
    ''' </summary>
    Private Sub Load_OPLATA_VBK(ByVal pID As Integer)
        Dim daGLOBAL As SqlClient.SqlDataAdapter
        Dim dsGLOBAL As New DataSet

        Try
            daGLOBAL = New SqlClient.SqlDataAdapter("EXECUTE " + "U_OPLATA_VBK_SELECT " + " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString() + ", @PS_ID       = " & ID_Saved.ToString(), gConString)

            ' Naming the table lets DataMember below bind the grid to it.
            daGLOBAL.Fill(dsGLOBAL, "U_OPLATA_VBK")

            ' The style is taken out before rebinding. Once the style exists the styles are cleared
            ' and re-added, so the grid holds exactly one style.
            ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
            FGridOPLATA.TableStyles.Remove(tsGridOPLATA)
            FGridOPLATA.DataSource = dsGLOBAL
            FGridOPLATA.DataMember = "U_OPLATA_VBK"
            ' Only the first load builds the style through SetTSForGrids; later loads reuse the
            ' style already held in tsGridOPLATA.
            If (tsGridOPLATA Is Nothing) Then
                Call TSGrids.SetTSForGrids("FrmPS_Credit_OPLATA", "U_OPLATA_VBK", tsGridOPLATA, tsGridOPLATAColumnsCount, TSGrids.gGridFrmPS_OPLATA, TSGrids.gGridFrmPS_OPLATA_Flag_User)
            End If
            FGridOPLATA.TableStyles.Clear()
            FGridOPLATA.TableStyles.Add(tsGridOPLATA)
            ' The count is cached for the CurrentCellChanged handler, which cannot read it from
            ' the DataSet local to this method.
            intGridOPLATARowCount = dsGLOBAL.Tables(0).Rows.Count
            Me.LbCountOPLATA.Text = IIf(intGridOPLATARowCount = 0, "0 / 0", CStr(FGridOPLATA.CurrentRowIndex + 1).ToString + " / " + intGridOPLATARowCount.ToString)
            ' Positioning runs only when a current row exists, which happens only when the result
            ' is not empty.
            If FGridOPLATA.CurrentRowIndex >= 0 Then
                FGridOPLATA.Select(FGridOPLATA.CurrentRowIndex)
                Call Global.VELVATIX.REFRESH.PositionInGrid("FrmPS_Credit(U_OPLATA_VBK)", 0, FGridOPLATA, intGridOPLATARowCount, tsGridOPLATA, tsGridOPLATAColumnsCount, "OPL_VBK_ID", pID)
            End If
        Catch ex As Exception
            ' Shows the full ex.ToString, stack included, whereas the delete handlers show only
            ' ex.Message.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_VBK_SELECT: " & ControlChars.NewLine & ex.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Add and layout tuning need a built table style, meaning the grid has been loaded at least
    ''' once. Edit, delete and the two contract-use items need a current row. The colour item's
    ''' caption switches between the enable and disable text according to GridOPLATA_Priz_Color.
    ''' </summary>
    Private Sub CntMnuOplata_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuOplata.Popup
        Me.MnuAddOplata.Enabled = True : If tsGridOPLATA Is Nothing Then Me.MnuAddOplata.Enabled = False
        If FGridOPLATA.CurrentRowIndex >= 0 Then Me.MnuEditOplata.Enabled = True : Me.MnuDelOplata.Enabled = True : Me.MnuUseOplata_For_Dogovor.Enabled = True : Me.MnuNotUseOplata_For_Dogovor.Enabled = True Else Me.MnuEditOplata.Enabled = False : Me.MnuDelOplata.Enabled = False : Me.MnuUseOplata_For_Dogovor.Enabled = False : Me.MnuNotUseOplata_For_Dogovor.Enabled = False
        Me.MnuColorOplata.Enabled = True
        If GridOPLATA_Priz_Color = False Then Me.MnuColorOffOplata.Text = "Включить" Else Me.MnuColorOffOplata.Text = "Отключить"
        Me.MnuTunGridOplata.Enabled = True : If tsGridOPLATA Is Nothing Then Me.MnuTunGridOplata.Enabled = False
    End Sub

    ''' <summary>
    ''' Ticks exactly one of the two layout items, matching the shared user-layout flag.
    ''' </summary>
    Private Sub MnuTunGridOplata_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGridOplata.Popup
        If TSGrids.gGridFrmPS_OPLATA_Flag_User = True Then MnuTunGrid_UserOplata.Checked = True : MnuTunGrid_DefaultOplata.Checked = False Else MnuTunGrid_UserOplata.Checked = False : MnuTunGrid_DefaultOplata.Checked = True
    End Sub

    ''' <summary>
    ''' Selecting the current row again on every paint keeps its highlight after redraws and
    ''' rebinding.
    ''' </summary>
    Private Sub gridOPLATA_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridOPLATA.Paint
        If FGridOPLATA.CurrentRowIndex >= 0 Then FGridOPLATA.Select(FGridOPLATA.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Acts only when switching from the default to the user layout; it sets the shared flag and
    ''' then rebuilds the style from the user settings.
    ''' </summary>
    Private Sub MnuTunGrid_UserOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_UserOplata.Click
        If Me.MnuTunGrid_UserOplata.Checked = False Then
            Me.MnuTunGrid_UserOplata.Checked = True
            Me.MnuTunGrid_DefaultOplata.Checked = False
            TSGrids.gGridFrmPS_OPLATA_Flag_User = True
            TSGrids.SetTSForGrids("FrmPS_Credit_OPLATA", "U_OPLATA_VBK", tsGridOPLATA, tsGridOPLATAColumnsCount, TSGrids.gGridFrmPS_OPLATA, TSGrids.gGridFrmPS_OPLATA_Flag_User)
        End If
    End Sub

    ''' <summary>
    ''' User column widths are saved before leaving the user layout so they are not lost. The
    ''' default style is rebuilt even when the default was already active.
    ''' </summary>
    Private Sub MnuTunGrid_DefaultOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_DefaultOplata.Click
        If TSGrids.gGridFrmPS_OPLATA_Flag_User = True Then TSGrids.SaveUsersWidthColForGrid(tsGridOPLATA, tsGridOPLATAColumnsCount, TSGrids.gGridFrmPS_OPLATA)
        Me.MnuTunGrid_DefaultOplata.Checked = True
        Me.MnuTunGrid_UserOplata.Checked = False
        TSGrids.gGridFrmPS_OPLATA_Flag_User = False
        TSGrids.SetTSForGrids("FrmPS_Credit_OPLATA", "U_OPLATA_VBK", tsGridOPLATA, tsGridOPLATAColumnsCount, TSGrids.gGridFrmPS_OPLATA, TSGrids.gGridFrmPS_OPLATA_Flag_User)
    End Sub

    ''' <summary>
    ''' Saves the user widths first so the tuning dialog sees them. The Tag tells the dialog which
    ''' grid's settings to edit, and afterwards the menu ticks are synced with the flag in case the
    ''' dialog changed it.
    ''' </summary>
    Private Sub MnuTunGrid_ModOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_ModOplata.Click
        Dim FrmTSGridTuning As FrmTSGridsTuning

        If TSGrids.gGridFrmPS_OPLATA_Flag_User = True Then Call TSGrids.SaveUsersWidthColForGrid(tsGridOPLATA, tsGridOPLATAColumnsCount, TSGrids.gGridFrmPS_OPLATA)
        FrmTSGridTuning = New FrmTSGridsTuning
        FrmTSGridTuning.Tag = "FrmPS_Credit_OPLATA"
        FrmTSGridTuning.ShowDialog()
        FrmTSGridTuning.Dispose()
        Me.MnuTunGrid_UserOplata.Checked = TSGrids.gGridFrmPS_OPLATA_Flag_User
        Me.MnuTunGrid_DefaultOplata.Checked = Not TSGrids.gGridFrmPS_OPLATA_Flag_User
    End Sub

    ''' <summary>
    ''' Saves layout tuning only for grids whose style exists, meaning grids that were loaded at
    ''' least once. Any exception is swallowed so that saving settings cannot block the form from
    ''' closing.
    ''' </summary>
    Private Sub FrmPS_Credit_138I_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            Cursor.Current = Cursors.WaitCursor
            Me.Refresh()
            If Not (tsGridOPLATA Is Nothing) Then Call TSGrids.SaveTuningForOneGridBeforeExit("FrmPS_OPLATA", tsGridOPLATA, tsGridOPLATAColumnsCount, TSGrids.gGridFrmPS_OPLATA_Flag_User)
            If Not (tsGridSPR_CONFIRM Is Nothing) Then Call TSGrids.SaveTuningForOneGridBeforeExit("FrmPS_SPR_CONFIRM", tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, TSGrids.gGridFrmPS_SPR_CONFIRM_Flag_User)
        Catch Ex As Exception
        Finally
            Cursor.Current = Cursors.Default
            Me.Refresh()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the SPR_CONFIRM grid and returns to the row that was current; the PD_VBK_ID cell
    ''' must hold a whole number, and 0 is sent when there is no current row.
    ''' </summary>
    Private Sub btnShowPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowPD.Click
        Dim RowID As Integer

        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()
        RowID = 0
        If gridSPR_CONFIRM.CurrentRowIndex >= 0 Then
            RowID = CType(Trim(gridSPR_CONFIRM.Item(gridSPR_CONFIRM.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, "PD_VBK_ID"))), Integer)
        End If
        Load_SPR_CONFIRM_VBK(RowID)
        Cursor.Current = Cursors.Default
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Works like Load_OPLATA_VBK for U_SPR_CONFIRM_VBK_SELECT: bind, attach the style built once,
    ''' cache the row count, update the counter, and position on pID when rows exist.
    ''' </summary>
    Private Sub Load_SPR_CONFIRM_VBK(ByVal pID As Integer)
        Dim daGLOBAL As SqlClient.SqlDataAdapter
        Dim dsGLOBAL As New DataSet

        Try
            daGLOBAL = New SqlClient.SqlDataAdapter("EXECUTE " + "U_SPR_CONFIRM_VBK_SELECT " + " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString() + ", @PS_ID       = " & ID_Saved.ToString(), gConString)

            daGLOBAL.Fill(dsGLOBAL, "U_SPR_CONFIRM_VBK")

            ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
            FGridSPR_CONFIRM.TableStyles.Remove(tsGridSPR_CONFIRM)
            FGridSPR_CONFIRM.DataSource = dsGLOBAL
            FGridSPR_CONFIRM.DataMember = "U_SPR_CONFIRM_VBK"
            If (tsGridSPR_CONFIRM Is Nothing) Then
                Call TSGrids.SetTSForGrids("FrmPS_Contract_SPR_CONFIRM", "U_SPR_CONFIRM_VBK", tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, TSGrids.gGridFrmPS_SPR_CONFIRM, TSGrids.gGridFrmPS_SPR_CONFIRM_Flag_User)
            End If
            FGridSPR_CONFIRM.TableStyles.Clear()
            FGridSPR_CONFIRM.TableStyles.Add(tsGridSPR_CONFIRM)
            ' This cached count feeds the counter in gridSPR_CONFIRM_CurrentCellChanged.
            intGridSPR_CONFIRMRowCount = dsGLOBAL.Tables(0).Rows.Count
            Me.LbCountSPR_CONFIRM.Text = IIf(intGridSPR_CONFIRMRowCount = 0, "0 / 0", CStr(FGridSPR_CONFIRM.CurrentRowIndex + 1).ToString + " / " + intGridSPR_CONFIRMRowCount.ToString)
            If FGridSPR_CONFIRM.CurrentRowIndex >= 0 Then
                FGridSPR_CONFIRM.Select(FGridSPR_CONFIRM.CurrentRowIndex)
                Call Global.VELVATIX.REFRESH.PositionInGrid("FrmPS_Contract(U_SPR_CONFIRM_VBK)", 0, FGridSPR_CONFIRM, intGridSPR_CONFIRMRowCount, tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, "PD_VBK_ID", pID)
            End If
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_VBK_SELECT: " & ControlChars.NewLine & ex.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same enabling rules as the OPLATA menu: add and tuning need a built style, and
    ''' the row actions need a current row.
    ''' </summary>
    Private Sub CntMnuSpr_Confirm_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuSpr_Confirm.Popup
        Me.MnuAddSpr_Confirm.Enabled = True : If tsGridSPR_CONFIRM Is Nothing Then Me.MnuAddSpr_Confirm.Enabled = False
        If FGridSPR_CONFIRM.CurrentRowIndex >= 0 Then Me.MnuEditSpr_Confirm.Enabled = True : Me.MnuDelSpr_Confirm.Enabled = True : Me.MnuUseSpr_Confirm_For_Dogovor.Enabled = True : Me.MnuNotUseSpr_Confirm_For_Dogovor.Enabled = True Else Me.MnuEditSpr_Confirm.Enabled = False : Me.MnuDelSpr_Confirm.Enabled = False : Me.MnuUseSpr_Confirm_For_Dogovor.Enabled = False : Me.MnuNotUseSpr_Confirm_For_Dogovor.Enabled = False
        Me.MnuColorSpr_Confirm.Enabled = True
        If GridSPR_CONFIRM_Priz_Color = False Then Me.MnuColorOffSpr_Confirm.Text = "Включить" Else Me.MnuColorOffSpr_Confirm.Text = "Отключить"
        Me.MnuTunGridSpr_Confirm.Enabled = True
        If tsGridSPR_CONFIRM Is Nothing Then Me.MnuTunGridSpr_Confirm.Enabled = False
    End Sub

    Private Sub MnuTunGridSpr_Confirm_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGridSpr_Confirm.Popup
        ' Ticks exactly one of the user and default layout items from the shared SPR_CONFIRM flag.
        If TSGrids.gGridFrmPS_SPR_CONFIRM_Flag_User = True Then Me.MnuTunGrid_UserSpr_Confirm.Checked = True : Me.MnuTunGrid_DefaultSpr_Confirm.Checked = False Else Me.MnuTunGrid_UserSpr_Confirm.Checked = False : Me.MnuTunGrid_DefaultSpr_Confirm.Checked = True
    End Sub

    ''' <summary>
    ''' Selects the current row again on repaint so the highlight stays visible.
    ''' </summary>
    Private Sub gridSPR_CONFIRM_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridSPR_CONFIRM.Paint
        If FGridSPR_CONFIRM.CurrentRowIndex >= 0 Then FGridSPR_CONFIRM.Select(FGridSPR_CONFIRM.CurrentRowIndex)
    End Sub

    ''' <summary>
    ''' Does nothing if the user layout is already ticked; otherwise it sets the flag and rebuilds
    ''' the style from the user settings.
    ''' </summary>
    Private Sub MnuTunGrid_UserSPR_CONFIRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_UserSpr_Confirm.Click
        If Me.MnuTunGrid_UserSpr_Confirm.Checked = False Then
            Me.MnuTunGrid_UserSpr_Confirm.Checked = True
            Me.MnuTunGrid_DefaultSpr_Confirm.Checked = False
            TSGrids.gGridFrmPS_SPR_CONFIRM_Flag_User = True
            TSGrids.SetTSForGrids("FrmPS_Credit_SPR_CONFIRM", "U_SPR_CONFIRM_VBK", tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, TSGrids.gGridFrmPS_SPR_CONFIRM, TSGrids.gGridFrmPS_SPR_CONFIRM_Flag_User)
        End If
    End Sub

    ''' <summary>
    ''' Saves the user widths while the user layout is active, then switches to and rebuilds the
    ''' default layout.
    ''' </summary>
    Private Sub MnuTunGrid_DefaultSPR_CONFIRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_DefaultSpr_Confirm.Click
        If TSGrids.gGridFrmPS_SPR_CONFIRM_Flag_User = True Then TSGrids.SaveUsersWidthColForGrid(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, TSGrids.gGridFrmPS_SPR_CONFIRM)
        Me.MnuTunGrid_DefaultSpr_Confirm.Checked = True
        Me.MnuTunGrid_UserSpr_Confirm.Checked = False
        TSGrids.gGridFrmPS_SPR_CONFIRM_Flag_User = False
        TSGrids.SetTSForGrids("FrmPS_Credit_SPR_CONFIRM", "U_SPR_CONFIRM_VBK", tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, TSGrids.gGridFrmPS_SPR_CONFIRM, TSGrids.gGridFrmPS_SPR_CONFIRM_Flag_User)
    End Sub

    ''' <summary>
    ''' Saves the current user widths, runs the tuning dialog for this grid's key, disposes it, and
    ''' re-syncs the ticks with the flag.
    ''' </summary>
    Private Sub MnuTunGrid_ModSPR_CONFIRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_ModSpr_Confirm.Click
        Dim FrmTSGridTuning As FrmTSGridsTuning

        If TSGrids.gGridFrmPS_SPR_CONFIRM_Flag_User = True Then Call TSGrids.SaveUsersWidthColForGrid(tsGridSPR_CONFIRM, tsGridSPR_CONFIRMColumnsCount, TSGrids.gGridFrmPS_SPR_CONFIRM)
        FrmTSGridTuning = New FrmTSGridsTuning
        FrmTSGridTuning.Tag = "FrmPS_Credit_SPR_CONFIRM"
        FrmTSGridTuning.ShowDialog()
        FrmTSGridTuning.Dispose()
        Me.MnuTunGrid_UserSpr_Confirm.Checked = TSGrids.gGridFrmPS_SPR_CONFIRM_Flag_User
        Me.MnuTunGrid_DefaultSpr_Confirm.Checked = Not TSGrids.gGridFrmPS_SPR_CONFIRM_Flag_User
    End Sub

    ''' <summary>
    ''' Deletes the selected OPLATA row through U_OPLATA_VBK_DELETE after confirmation. The trimmed
    ''' OPL_VBK_ID cell text and the user name are passed as parameters, and the RC codes map the
    ''' same way as in btnDelPS_MOD_Click.
    ''' </summary>
    Private Sub MnuDelOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDelOplata.Click
        Dim daGLOBAL As SqlClient.SqlDataAdapter
        Dim dsGLOBAL As New DataSet
        Dim strSQL As String
        Dim Rc As Integer
        Dim returnValue As Integer

        If Me.gridOPLATA.CurrentRowIndex < 0 Then
            MsgBox("Платёж другого банка не выбран.", _
                    MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        returnValue = MsgBox("Вы действительно хотите удалить Платёж другого банка?", _
                              MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, _
                              Me.Text)
        If returnValue = MsgBoxResult.Cancel Then Exit Sub

        Try
            strSQL = "EXECUTE " + "U_OPLATA_VBK_DELETE " + " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString() + ", @PS_ID       = " & ID_Saved.ToString + _
                     ", @OPL_VBK_ID  = @OPL_VBK_ID" + _
                     ", @USER_ID     = @USER_ID" + _
                     ", @RC          = 0"

            daGLOBAL = New SqlClient.SqlDataAdapter(strSQL, gConString)
            daGLOBAL.SelectCommand.Parameters.AddWithValue("@OPL_VBK_ID", Trim(gridOPLATA.Item(gridOPLATA.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridOPLATA, tsGridOPLATAColumnsCount, "OPL_VBK_ID"))))
            daGLOBAL.SelectCommand.Parameters.AddWithValue("@USER_ID", If(gAppUserName, String.Empty))
            dsGLOBAL.Clear()
            daGLOBAL.Fill(dsGLOBAL)
            ' The status comes from the first result row; an empty result throws and is reported
            ' by the Catch.
            Rc = dsGLOBAL.Tables(0).Rows(0).Item("RC")
            Select Case Rc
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
                    MsgBox("Платёж другого банка удалён.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
                    ' Reloads with id 0 because the deleted row no longer exists to be positioned
                    ' on.
                    Load_OPLATA_VBK(0)
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_OPLATA_VBK_DELETE: " + Rc.ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_VBK_DELETE: " & ControlChars.NewLine & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs U_OPLATA_VBK_UPDATE_PRIZ with OPL_VBK_ID 0 and the flag 1. The prompt asks about all
    ''' rows, so the selected row only proves the grid is not empty and supplies the id to return to
    ''' afterwards.
    ''' </summary>
    Private Sub MnuUseOPLATA_For_Dogovor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuUseOplata_For_Dogovor.Click
        Dim daGLOBAL As SqlClient.SqlDataAdapter
        Dim dsGLOBAL As New DataSet
        Dim strSQL As String
        Dim Rc As Integer
        Dim returnValue As Integer

        If Me.gridOPLATA.CurrentRowIndex < 0 Then
            MsgBox("Платёжи других банков не найдены.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If

        returnValue = MsgBox("Вы действительно хотите использовать все Платежи других банков в расчётах по Договору?", _
                              MsgBoxStyle.OKCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, _
                              Me.Text)
        If returnValue = MsgBoxResult.Cancel Then Exit Sub

        Try
            ' The parameter name followed by a Tab is still valid, because whitespace between a
            ' name and "=" is ignored in the EXECUTE text.
            strSQL = "EXECUTE " + "U_OPLATA_VBK_UPDATE_PRIZ " + _
                          " @RESIDENT_ID              = " & RESIDENT_ID_Saved.ToString + _
                          ", @PS_ID                    = " & ID_Saved.ToString + _
                          ", @OPL_VBK_ID               = " + "0" + _
                          ", @PRIZ_USE_CALC_FOR_DOG    = " + "1" + _
                          ", @USER_ID" & ControlChars.Tab & "   = @USER_ID" + _
                          ", @RC          = 0"

            daGLOBAL = New SqlClient.SqlDataAdapter(strSQL, gConString)
            ' This handler has no empty-string fallback for the user name: a Nothing value throws
            ' here and ends in the Catch below.
            daGLOBAL.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName.ToString)
            dsGLOBAL.Clear()
            daGLOBAL.Fill(dsGLOBAL)
            Rc = dsGLOBAL.Tables(0).Rows(0).Item("RC")
            ' Only codes 10, 100 and 0 are handled; any other value, 200 included, falls to the
            ' programmer-facing message.
            Select Case Rc
                Case 10
                    Common.MsgError("Ошибка при изменении информации.", Me.Text)
                    Exit Sub
                Case 100
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, Me.Text)
                    ' The current row's OPL_VBK_ID is read before the reload and converted to
                    ' Integer at the call, so the grid returns to the same row after refreshing.
                    Load_OPLATA_VBK(gridOPLATA.Item(gridOPLATA.CurrentRowIndex, TSGrids.GetColNumberByName(tsGridOPLATA, tsGridOPLATAColumnsCount, "OPL_VBK_ID")))
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_OPLATA_VBK_UPDATE_PRIZ: " + Rc.ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_VBK_UPDATE_PRIZ: " & ControlChars.NewLine & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            gConString.Close()
        End Try
    End Sub

End Class
End Namespace
