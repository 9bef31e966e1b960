' Copies the current row of gridGRAF_PLAT, gridGRAF_VOZVR and gridZAIM into the edit controls
' above each grid. It also moves focus along fixed Enter-key chains and passes date, sum and
' number text boxes to the Common filter and format routines. The grid handlers write into text
' boxes and combo boxes, and those writes raise the TextChanged and SelectedIndexChanged handlers
' in this class. So moving through a grid also runs the input filters and keeps the paired combos
' in step. Partner and currency combos are paired by index, so each pair must list its items in
' the same order.
Namespace VELVATIX
Partial Public Class FrmPS_Credit
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------
#Region " Перерисовка верх. части формы при перемещении каретки в табл. частях "
    ''' <summary>
    ''' CurrentCellChanged also fires when only the column changes, so the fields are refilled on
    ''' every cell move, not just row moves. The index is -1 when the grid has no current row, and
    ''' the early return stops that index from reaching Item. Each column position comes from
    ''' TSGrids.GetColNumberByName, using the table style, its column count and the column name. No
    ''' column index is fixed in this code.
    ''' </summary>
    Private Sub gridGRAF_PLAT_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridGRAF_PLAT.CurrentCellChanged  'gridGRAPH.CurrentRowIndex - это строки таблицы
        If gridGRAF_PLAT.CurrentRowIndex < 0 Then Return
        ' An empty D_PLAT, SUMP or VALP cell blanks the matching input. The date is shown as day.month.year
        ' with leading zeros: day 5 of month 3 becomes "05.03." followed by the four-digit year.
        If IsDBNull(gridGRAF_PLAT.Item(gridGRAF_PLAT.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "D_PLAT"))) Then tbD_PLAT.Text = "" Else tbD_PLAT.Text = Format(CDate(gridGRAF_PLAT.Item(gridGRAF_PLAT.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "D_PLAT"))), "dd.MM.yyyy")
        ' The sum is copied as plain CStr text with no formatting. Assigning it raises
        ' tbSUMP_TextChanged, which runs Common.FiltrInputSum on the new text.
        If IsDBNull(gridGRAF_PLAT.Item(gridGRAF_PLAT.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "SUMP"))) Then tbSUMP.Text = "" Else tbSUMP.Text = CStr(gridGRAF_PLAT.Item(gridGRAF_PLAT.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "SUMP")))
        ' The VALP value is trimmed and then matched exactly against the combo items.
        ' FindStringExact returns -1 when no item matches, so a code missing from CmbVALK63 clears
        ' the selection, the same as a null cell does.
        If IsDBNull(gridGRAF_PLAT.Item(gridGRAF_PLAT.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "VALP"))) Then CmbVALK63.SelectedIndex = -1 Else CmbVALK63.SelectedIndex = CmbVALK63.FindStringExact(Trim(CStr(gridGRAF_PLAT.Item(gridGRAF_PLAT.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_PLAT, tsgridGRAF_PLATColumnsCount, "VALP")))))
    End Sub
    ''' <summary>
    ''' Same pattern as the gridGRAF_PLAT handler, here for five fields of gridGRAF_VOZVR. A null
    ''' cell blanks its control, and a present value is copied in.
    ''' </summary>
    Private Sub gridGRAF_VOZVR_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridGRAF_VOZVR.CurrentCellChanged  'gridGRAPH.CurrentRowIndex - это строки таблицы
        If gridGRAF_VOZVR.CurrentRowIndex < 0 Then Return
        ' A null D_VOZV blanks the box. Otherwise the date is shown in the same day.month.year
        ' form used for D_PLAT.
        If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_VOZV"))) Then
            tbD_VOZV.Text = ""
        Else
            tbD_VOZV.Text = Format(CDate(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_VOZV"))), "dd.MM.yyyy")
        End If
        If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_VOZV"))) Then
            tbSUM_VOZV.Text = ""
        Else
            ' The cell object is assigned to Text without CStr, so this line relies on implicit
            ' conversion to String. The write raises tbSUM_VOZV_TextChanged and its sum filter.
            tbSUM_VOZV.Text = gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_VOZV"))
        End If

        ' Handled the same way as D_VOZV. The write raises tbD_PROC_TextChanged, which filters the
        ' date.
        If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_PROC"))) Then
            tbD_PROC.Text = ""
        Else
            tbD_PROC.Text = Format(CDate(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_PROC"))), "dd.MM.yyyy")
        End If
        If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_PROC"))) Then
            tbSUM_PROC.Text = ""
        Else
            tbSUM_PROC.Text = gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_PROC"))
        End If

        ' The currency code goes through Trim and FindStringExact, so padding around the stored
        ' code does not stop a match. An unknown code gives index -1.
        If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "VALK"))) Then
            cmbVALK64.SelectedIndex = -1
        Else
            cmbVALK64.SelectedIndex = cmbVALK64.FindStringExact(Trim(CStr(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "VALK")))))
        End If
    End Sub
#End Region
#Region " Установка фокуса при получении в табл. части в строке ввода при нажатии Enter "
    ''' <summary>
    ''' Setting SelectionLength to 0 when the box gets focus means existing text is not selected as
    ''' a block. The next keystroke edits the text instead of replacing all of it. The other
    ''' GotFocus handlers in this class follow the same rule.
    ''' </summary>
    Private Sub tbD_VOZV_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_VOZV.GotFocus
        tbD_VOZV.SelectionLength = 0
    End Sub
    ''' <summary>
    ''' Enter moves through tbD_VOZV, tbSUM_VOZV, tbD_PROC, tbSUM_PROC and ends on cmbVALK64. This
    ''' is the same order in which the gridGRAF_VOZVR handler fills these controls.
    ''' </summary>
    Private Sub tbD_VOZV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_VOZV.KeyDown
        If e.KeyCode = Keys.Enter Then tbSUM_VOZV.Focus()
    End Sub
    Private Sub tbSUM_VOZV_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_VOZV.GotFocus
        tbSUM_VOZV.SelectionLength = 0
    End Sub
    Private Sub tbSUM_VOZV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_VOZV.KeyDown
        If e.KeyCode = Keys.Enter Then tbD_PROC.Focus()
    End Sub
    Private Sub tbD_PROC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PROC.GotFocus
        tbD_PROC.SelectionLength = 0
    End Sub
    Private Sub tbD_PROC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PROC.KeyDown
        If e.KeyCode = Keys.Enter Then tbSUM_PROC.Focus()
    End Sub
    Private Sub tbSUM_PROC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_PROC.GotFocus
        tbSUM_PROC.SelectionLength = 0
    End Sub
    Private Sub tbSUM_PROC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_PROC.KeyDown
        If e.KeyCode = Keys.Enter Then cmbVALK64.Focus()
    End Sub

#End Region
#Region " ====== Заполняется форма при выборе наименования партнера по займу ====== "
    ''' <summary>
    ''' cmbInPartner and cmbInPartner_ID are kept in step by position. The same index i is also used
    ''' as a row number into DS_InPartner.Tables(0). So both combos must list exactly the rows of
    ''' that table, in table order, or the wrong NAMES and KODS appear. An index past the end of
    ''' cmbInPartner_ID is out of range for its SelectedIndex.
    ''' </summary>
    Private Sub cmbInPartner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInPartner.SelectedIndexChanged
        cmbInPartner_ID.SelectedIndex = cmbInPartner.SelectedIndex
        Dim i As Integer = cmbInPartner.SelectedIndex
        ' An index of -1 means nothing is selected. This happens when gridZAIM cannot find the
        ' partner ID, or when the selection is cleared, and both dependent text boxes are then
        ' blanked.
        If i < 0 Then
            tbKODSTR.Text = ""
            tbNameSTRZaim.Text = ""
        Else
            ' NAMES and KODS are checked for DBNull separately, so a row with only one of them
            ' filled still shows that one. Trim drops surrounding spaces before display.
            If IsDBNull(DS_InPartner.Tables(0).Rows(i).Item("NAMES")) Then
                tbNameSTRZaim.Text = ""
            Else
                tbNameSTRZaim.Text = Trim(DS_InPartner.Tables(0).Rows(i).Item("NAMES"))
            End If
            If IsDBNull(DS_InPartner.Tables(0).Rows(i).Item("KODS")) Then
                tbKODSTR.Text = ""
            Else
                tbKODSTR.Text = Trim(DS_InPartner.Tables(0).Rows(i).Item("KODS"))
            End If
        End If
    End Sub
    ''' <summary>
    ''' The loan fields form a loop under Enter: cmbInPartner, then cmbVALK68, then tbSUMPZaim, then
    ''' tbSUM_PROCZaim, and back to cmbInPartner. KeyDown fires before KeyPress, so this focus move
    ''' still happens even though cmbInPartner_KeyPress swallows the Enter character.
    ''' </summary>
    Private Sub cmbInPartner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbInPartner.KeyDown
        If e.KeyCode = Keys.Enter Then cmbVALK68.Focus()
    End Sub
    Private Sub tbSUMPZaim_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMPZaim.GotFocus
        tbSUMPZaim.SelectionLength = 0
    End Sub
    Private Sub tbSUMPZaim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMPZaim.KeyDown
        If e.KeyCode = Keys.Enter Then tbSUM_PROCZaim.Focus()
    End Sub
    Private Sub tbSUM_PROCZaim_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_PROCZaim.GotFocus
        tbSUM_PROCZaim.SelectionLength = 0
    End Sub
    Private Sub tbSUM_PROCZaim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_PROCZaim.KeyDown
        If e.KeyCode = Keys.Enter Then cmbInPartner.Focus()
    End Sub
#End Region

    ''' <summary>
    ''' The partner is located by the text of PARTNER_ID in cmbInPartner_ID, not by position.
    ''' Copying that index into cmbInPartner then raises cmbInPartner_SelectedIndexChanged, which
    ''' fills tbNameSTRZaim and tbKODSTR from DS_InPartner. If the ID is not listed, both combos go
    ''' to -1 and those two boxes are cleared.
    ''' </summary>
    Private Sub gridZAIM_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridZAIM.CurrentCellChanged  'gridGRAPH.CurrentRowIndex - это строки таблицы
        If gridZAIM.CurrentRowIndex < 0 Then Return
        cmbInPartner_ID.SelectedIndex = cmbInPartner_ID.FindStringExact(Trim(CStr(gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "PARTNER_ID")))))
        cmbInPartner.SelectedIndex = cmbInPartner_ID.SelectedIndex
        If IsDBNull(gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "SUMP"))) Then
            tbSUMPZaim.Text = ""
        Else
            tbSUMPZaim.Text = gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "SUMP"))
        End If
        If IsDBNull(gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "SUM_PROC"))) Then
            tbSUM_PROCZaim.Text = ""
        Else
            tbSUM_PROCZaim.Text = gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "SUM_PROC"))
        End If
        ' FindString matches the first item that starts with the given text. Exact matching is
        ' used for the other grids. For example, a stored "A" would select an item "AB" if that
        ' item comes before "A" in the list. Setting the index raises
        ' cmbVALK68_SelectedIndexChanged, which moves cmbNameVALK68 to the same position.
        cmbVALK68.SelectedIndex = cmbVALK68.FindString(Trim(CStr(gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "VALK")))))
    End Sub
#Region "Filter B"
    ''' <summary>
    ''' Each date box is wired the same way. TextChanged passes the box to Common.FiltrInputDate on
    ''' every change, including text written by the grid handlers. LostFocus passes it to
    ''' Common.FormatInputDate when the user leaves the box.
    ''' </summary>
    Private Sub tbD_KONTR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.TextChanged
        Common.FiltrInputDate(Me.tbD_KONTR)
    End Sub
    Private Sub tbD_KONTR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.LostFocus
        Common.FormatInputDate(Me.tbD_KONTR)
    End Sub

    Private Sub tbD_END_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.TextChanged
        Common.FiltrInputDate(Me.tbD_END)
    End Sub
    Private Sub tbD_END_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.LostFocus
        Common.FormatInputDate(Me.tbD_END)
    End Sub
    Private Sub tbD_RAZR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_RAZR.TextChanged
        Common.FiltrInputDate(Me.tbD_RAZR)
    End Sub
    Private Sub tbD_RAZR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_RAZR.LostFocus
        Common.FormatInputDate(Me.tbD_RAZR)
    End Sub
    Private Sub tbDEND_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDEND.TextChanged
        Common.FiltrInputDate(Me.tbDEND)
    End Sub
    Private Sub tbDEND_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDEND.LostFocus
        Common.FormatInputDate(Me.tbDEND)
    End Sub

    Private Sub tbD_PS_MOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.TextChanged
        Common.FiltrInputDate(Me.tbD_PS_MOD)
    End Sub
    Private Sub tbD_PS_MOD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.LostFocus
        Common.FormatInputDate(Me.tbD_PS_MOD)
    End Sub
    Private Sub tbD_CLOSE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.TextChanged
        Common.FiltrInputDate(Me.tbD_CLOSE)
    End Sub
    Private Sub tbD_CLOSE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.LostFocus
        Common.FormatInputDate(Me.tbD_CLOSE)
    End Sub
#End Region

#Region "GRAPH_PLAT"
    ''' <summary>
    ''' tbD_PLAT is also written by gridGRAF_PLAT_CurrentCellChanged, so both of these routines
    ''' apply to dates loaded from the grid.
    ''' </summary>
    Private Sub tbD_PLAT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PLAT.TextChanged
        Common.FiltrInputDate(Me.tbD_PLAT)
    End Sub
    Private Sub tbD_PLAT_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PLAT.LostFocus
        Common.FormatInputDate(Me.tbD_PLAT)
    End Sub
#End Region
#Region "GRAPH_VOZVR"
    ''' <summary>
    ''' tbD_VOZV and tbD_PROC are filled from gridGRAF_VOZVR and sit on the Enter chain declared
    ''' above. Their TextChanged and LostFocus handlers follow the same date pattern.
    ''' </summary>
    Private Sub tbD_VOZV_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_VOZV.TextChanged
        Common.FiltrInputDate(Me.tbD_VOZV)
    End Sub
    Private Sub tbD_VOZV_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_VOZV.LostFocus
        Common.FormatInputDate(Me.tbD_VOZV)
    End Sub
    Private Sub tbD_PROC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PROC.TextChanged
        Common.FiltrInputDate(Me.tbD_PROC)
    End Sub
    Private Sub tbD_PROC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PROC.LostFocus
        Common.FormatInputDate(Me.tbD_PROC)
    End Sub
#End Region

#Region "Подписей"
    ''' <summary>
    ''' The three signature-date boxes use the same filter-on-change and format-on-leave pair as the
    ''' other date fields.
    ''' </summary>
    Private Sub tbDatePodpisiB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiB.TextChanged
        Common.FiltrInputDate(Me.tbDatePodpisiB)
    End Sub
    Private Sub tbDatePodpisiB_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiB.LostFocus
        Common.FormatInputDate(Me.tbDatePodpisiB)
    End Sub
    Private Sub tbDatePodpisiR1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR1.TextChanged
        Common.FiltrInputDate(Me.tbDatePodpisiR1)
    End Sub
    Private Sub tbDatePodpisiR1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR1.LostFocus
        Common.FormatInputDate(Me.tbDatePodpisiR1)
    End Sub
    Private Sub tbDatePodpisiR2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR2.TextChanged
        Common.FiltrInputDate(Me.tbDatePodpisiR2)
    End Sub
    Private Sub tbDatePodpisiR2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR2.LostFocus
        Common.FormatInputDate(Me.tbDatePodpisiR2)
    End Sub

    ''' <summary>
    ''' Marking the carriage-return character as handled keeps the combo box from processing Enter
    ''' itself. KeyDown has already run by this point, so combos with an Enter KeyDown handler still
    ''' move focus.
    ''' </summary>
    Private Sub cmbKodContract_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKodContract.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbListInPartner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbListInPartner.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbKVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKVALK.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbF2_R3_G10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbF2_R3_G10.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbKODS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKODS.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbF2_R61_G2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbF2_R61_G2.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    ''' <summary>
    ''' cmbInPartner has both an Enter KeyDown handler, which moves focus to cmbVALK68, and this
    ''' KeyPress handler. The two do not conflict, because KeyDown runs first.
    ''' </summary>
    Private Sub cmbInPartner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbInPartner.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbFIOUpolnomB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFIOUpolnomB.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbFIOUpolnomR1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFIOUpolnomR1.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbFIOUpolnomR2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFIOUpolnomR2.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
#End Region
#Region "Filter F1"
    ''' <summary>
    ''' Sum boxes are wired like the date boxes, but use Common.FiltrInputSum on every text change
    ''' and Common.FormatInputSum on leaving the box.
    ''' </summary>
    Private Sub tbSUMK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        Common.FiltrInputSum(Me.tbSUMK)
    End Sub
    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        Common.FormatInputSum(Me.tbSUMK)
    End Sub

    Private Sub tbR3_G7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.TextChanged
        Common.FiltrInputSum(Me.tbR3_G7)
    End Sub
    Private Sub tbR3_G7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.LostFocus
        Common.FormatInputSum(Me.tbR3_G7)
    End Sub
    Private Sub tbF2_R3_G8_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R3_G8.TextChanged
        Common.FiltrInputSum(Me.tbF2_R3_G8)
    End Sub
    Private Sub tbF2_R3_G8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R3_G8.LostFocus
        Common.FormatInputSum(Me.tbF2_R3_G8)
    End Sub
    Private Sub tbSUM_RAZR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RAZR.TextChanged
        Common.FiltrInputSum(Me.tbSUM_RAZR)
    End Sub
    Private Sub tbSUM_RAZR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_RAZR.LostFocus
        Common.FormatInputSum(Me.tbSUM_RAZR)
    End Sub
#End Region
#Region "Filter F2"
    Private Sub tbF2_R61_G1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G1.TextChanged
    End Sub
    Private Sub tbF2_R61_G1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G1.LostFocus
    End Sub
    Private Sub tbF2_R61_G4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G4.TextChanged
    End Sub
    Private Sub tbF2_R61_G4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G4.LostFocus
    End Sub
    Private Sub tbF2_R62_G2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R62_G2.TextChanged
        Common.FiltrInputSum(Me.tbF2_R62_G2)
    End Sub
    Private Sub tbF2_R62_G2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R62_G2.LostFocus
        Common.FormatInputSum(Me.tbF2_R62_G2)
    End Sub
    ''' <summary>
    ''' tbSUMP is also filled from gridGRAF_PLAT, so grid values go through the sum filter as soon
    ''' as they are written.
    ''' </summary>
    Private Sub tbSUMP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.TextChanged
        Common.FiltrInputSum(Me.tbSUMP)
    End Sub
    Private Sub tbSUMP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.LostFocus
        Common.FormatInputSum(Me.tbSUMP)
    End Sub
    ''' <summary>
    ''' tbSUM_VOZV and tbSUM_PROC receive the unformatted grid text from gridGRAF_VOZVR. They are
    ''' only formatted once the user leaves them.
    ''' </summary>
    Private Sub tbSUM_VOZV_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_VOZV.TextChanged
        Common.FiltrInputSum(Me.tbSUM_VOZV)
    End Sub
    Private Sub tbSUM_VOZV_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_VOZV.LostFocus
        Common.FormatInputSum(Me.tbSUM_VOZV)
    End Sub
    Private Sub tbSUM_PROC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_PROC.TextChanged
        Common.FiltrInputSum(Me.tbSUM_PROC)
    End Sub
    Private Sub tbSUM_PROC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_PROC.LostFocus
        Common.FormatInputSum(Me.tbSUM_PROC)
    End Sub
    Private Sub tbF2_R67_SUM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R67_SUM.TextChanged
        Common.FiltrInputSum(Me.tbF2_R67_SUM)
    End Sub
    Private Sub tbF2_R67_SUM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R67_SUM.LostFocus
        Common.FormatInputSum(Me.tbF2_R67_SUM)
    End Sub

    ''' <summary>
    ''' tbSUMPZaim is filled from the SUMP column of gridZAIM and is the third stop on the loan
    ''' Enter loop.
    ''' </summary>
    Private Sub tbSUMPZaim_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMPZaim.TextChanged
        Common.FiltrInputSum(Me.tbSUMPZaim)
    End Sub
    Private Sub tbSUMPZaim_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMPZaim.LostFocus
        Common.FormatInputSum(Me.tbSUMPZaim)
    End Sub
    Private Sub tbSUM_PROCZaim_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_PROCZaim.TextChanged
        Common.FiltrInputSum(Me.tbSUM_PROCZaim)
    End Sub
    Private Sub tbSUM_PROCZaim_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_PROCZaim.LostFocus
        ' This field is filtered as a sum while typing, and it is formatted as a sum
        ' on leaving.
        Common.FormatInputSum(Me.tbSUM_PROCZaim)
    End Sub
#End Region

    ''' <summary>
    ''' The number is filtered first, then converted with CInt once the trimmed text is not empty.
    ''' CInt needs that text to be a whole number within Integer range, and any other text raises an
    ''' exception here. Empty text clears the label instead of converting. Refresh repaints the
    ''' label at once, without waiting for the next paint cycle.
    ''' </summary>
    Private Sub tbN_PS_MOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_MOD.TextChanged
        Common.FiltrInputNumber(Me.tbN_PS_MOD)
        If tbN_PS_MOD.Text.Trim().Length > 0 Then
            Me.lbN_PS_MOD.Text = Common.ConvertN_PS_MOD_To_Str(CInt(tbN_PS_MOD.Text))
            Me.lbN_PS_MOD.Text += " - для печатной формы"
        Else
            Me.lbN_PS_MOD.Text = ""
        End If
        Me.lbN_PS_MOD.Refresh()
    End Sub


    ''' <summary>
    ''' The code combo and the name combo mirror each other by index in both directions. The loop
    ''' stops because the reverse handler assigns an index the first combo already holds, and that
    ''' raises no further change.
    ''' </summary>
    Private Sub cmbVALK68_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK68.SelectedIndexChanged
        cmbNameVALK68.SelectedIndex = cmbVALK68.SelectedIndex
    End Sub

    ''' <summary>
    ''' Enter in either currency combo moves straight to tbSUMPZaim. Both combos also swallow the
    ''' Enter character in KeyPress.
    ''' </summary>
    Private Sub cmbVALK68_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK68.KeyDown
        If e.KeyCode = Keys.Enter Then tbSUMPZaim.Focus()
    End Sub

    Private Sub cmbVALK68_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK68.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Len is used as a condition here, so any non-empty trimmed text counts as True. The typed
    ''' code is looked up with FindStringExact, which ignores case. If it is not found, an error
    ''' message is shown and focus is put back on cmbVALK68. Validated runs after focus has already
    ''' started to leave, so the Focus call is what returns the user to the box.
    ''' </summary>
    Private Sub cmbVALK68_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK68.Validated
        If Len(cmbVALK68.Text.Trim()) Then
            cmbVALK68.SelectedIndex = cmbVALK68.FindStringExact(cmbVALK68.Text.Trim())
            If cmbVALK68.SelectedIndex < 0 Then
                Common.MsgError("Код валюты отсутствует в списке.", "Сообщение")
                cmbVALK68.Focus()
                ' When the lookup fails, the index has already become -1 through FindStringExact.
                ' The name combo is also cleared directly here.
                cmbNameVALK68.SelectedIndex = -1
            End If
        Else
            ' If the text is blank after trimming, the code combo is left as it is and only the
            ' name combo is cleared.
            cmbNameVALK68.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' A choice made in the name combo is copied back to the code combo by position, which relies
    ''' on both lists being in the same order.
    ''' </summary>
    Private Sub cmbNameVALK68_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK68.SelectedIndexChanged
        cmbVALK68.SelectedIndex = cmbNameVALK68.SelectedIndex
    End Sub

    ''' <summary>
    ''' This gives the name combo the same Enter step as cmbVALK68, so either currency combo leads
    ''' to tbSUMPZaim.
    ''' </summary>
    Private Sub cmbNameVALK68_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK68.KeyDown
        If e.KeyCode = Keys.Enter Then tbSUMPZaim.Focus()
    End Sub

    ''' <summary>
    ''' Swallowing the Enter character here matches the other combos, while the KeyDown handler
    ''' above still moves focus.
    ''' </summary>
    Private Sub cmbNameVALK68_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK68.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

End Class
End Namespace
