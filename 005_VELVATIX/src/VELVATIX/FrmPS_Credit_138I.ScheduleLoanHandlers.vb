' Event handlers for FrmPS_Credit_138I move values between two grids and their edit controls, keep
' paired combo boxes in step, check typed input and steer keyboard focus. When the current cell of
' gridGRAF_VOZVR or gridZAIM changes, the row's columns are looked up by name and copied into text
' boxes and combos. Assigning those Text values raises TextChanged, so the filter routines that
' guard typing also run on loaded values. Code and name combos (cmbVALK64/cmbNameVALK64,
' cmbVALK68/cmbNameVALK68, cmbInPartner/cmbInPartner_ID) mirror each other's SelectedIndex, which
' only works while both lists share count and order. Opening either of two tab pages refills the
' currency lists through VK.DogovorVALKRead with RESIDENT_ID_Saved and ID_Saved, then reloads the
' matching grid.
Imports System.Data.SqlClient
Imports System.Math

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

#Region "Таблица GRAF_VOZVR"

    ''' <summary>
    ''' Runs whenever the current cell moves, even within the same row, so the edit boxes are
    ''' refilled from the current row each time. A negative CurrentRowIndex means there is no
    ''' current row; in that case nothing is touched and the boxes keep their previous contents.
    ''' </summary>
    Private Sub gridGRAF_VOZVR_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridGRAF_VOZVR.CurrentCellChanged
        If gridGRAF_VOZVR.CurrentRowIndex >= 0 Then
            ' Each column is found by name through TSGrids.GetColNumberByName, not by a fixed
            ' position, so the lookup follows the layout held in tsgridGRAF_VOZVR. A DBNull cell
            ' blanks the box before CDate is reached, because CDate cannot convert DBNull.
            If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_VOZV"))) Then
                tbD_VOZV.Text = ""
            Else
                ' The dd.MM.yyyy pattern pads day and month to two digits: day 5 of month 3
                ' becomes 05.03 followed by the four-digit year. The assignment raises
                ' TextChanged, so FiltrInputDate then runs on this value as well.
                tbD_VOZV.Text = Format(CDate(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "D_VOZV"))), "dd.MM.yyyy")
            End If
            If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_VOZV"))) Then
                tbSUM_VOZV.Text = ""
            Else
                ' The cell value reaches Text by implicit conversion, and the TextChanged that
                ' follows passes it through FiltrInputSum.
                tbSUM_VOZV.Text = gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "SUM_VOZV"))
            End If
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
            ' Setting the index to -1 fires cmbVALK64_SelectedIndexChanged, which clears
            ' cmbNameVALK64 as well.
            If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "VALK"))) Then
                cmbVALK64.SelectedIndex = -1
            Else
                ' FindStringExact compares the whole item text, so the trimmed code must equal a
                ' list entry. When there is no match it returns -1, and both currency combos end
                ' up with no selection. The list searched is the one filled the last time the tab
                ' page was opened.
                cmbVALK64.SelectedIndex = cmbVALK64.FindStringExact(Trim(CType(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "VALK")), String)))
            End If
            If IsDBNull(gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "OS_USL"))) Then
                tbOS_USL.Text = ""
            Else
                tbOS_USL.Text = gridGRAF_VOZVR.Item(gridGRAF_VOZVR.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridGRAF_VOZVR, tsgridGRAF_VOZVRColumnsCount, "OS_USL"))
            End If
        End If
    End Sub

#End Region

#Region "tbD_VOZV"
    ''' <summary>
    ''' Setting SelectionLength to 0 on focus cancels any selection made as focus arrives. Typing
    ''' then inserts at the caret instead of replacing the whole value.
    ''' </summary>
    Private Sub tbD_VOZV_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_VOZV.GotFocus
        tbD_VOZV.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter acts like Tab here. SelectNextControl moves forward through tab-stop controls,
    ''' descends into containers and wraps from the last control to the first. Marking the key
    ''' handled keeps the box from acting on Enter itself.
    ''' </summary>
    Private Sub tbD_VOZV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_VOZV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

#End Region

#Region "tbSUM_VOZV"

    ''' <summary>
    ''' The caret rule from tbD_VOZV_GotFocus, applied to this sum box.
    ''' </summary>
    Private Sub tbSUM_VOZV_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_VOZV.GotFocus
        tbSUM_VOZV.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter advances in tab order, wrapping at the end, as in tbD_VOZV_KeyDown.
    ''' </summary>
    Private Sub tbSUM_VOZV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_VOZV.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

#End Region

#Region "tbD_PROC"
    Private Sub tbD_PROC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PROC.GotFocus
        tbD_PROC.SelectionLength = 0
    End Sub

    Private Sub tbD_PROC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PROC.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

#End Region

#Region "tbSUM_PROC"

    ''' <summary>
    ''' Keeps the caret without a selection, so the first keystroke does not erase the loaded sum.
    ''' </summary>
    Private Sub tbSUM_PROC_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_PROC.GotFocus
        tbSUM_PROC.SelectionLength = 0
    End Sub

    Private Sub tbSUM_PROC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_PROC.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

#End Region


#Region "cmbInPartner"

    ''' <summary>
    ''' Keeps cmbInPartner_ID on the same index so the two lists act as one. It then fills the
    ''' partner fields from DS_InPartner.Tables(0), using the combo index as the row index. This
    ''' requires the combo items to be in the same order as the table rows. Any negative index,
    ''' meaning no selection, blanks both fields.
    ''' </summary>
    Private Sub cmbInPartner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInPartner.SelectedIndexChanged
        cmbInPartner_ID.SelectedIndex = cmbInPartner.SelectedIndex

        Select Case cmbInPartner.SelectedIndex
            Case Is >= 0
                ' The DBNull check comes before Trim and CType, because CType to String fails on
                ' DBNull.
                If IsDBNull(DS_InPartner.Tables(0).Rows(cmbInPartner.SelectedIndex)("NAMES")) Then
                    tbNameSTRZaim.Text = ""
                Else
                    tbNameSTRZaim.Text = Trim(CType(DS_InPartner.Tables(0).Rows(cmbInPartner.SelectedIndex)("NAMES"), String))
                End If
                If IsDBNull(DS_InPartner.Tables(0).Rows(cmbInPartner.SelectedIndex)("KODS")) Then
                    tbKODSTR.Text = ""
                Else
                    tbKODSTR.Text = Trim(CType(DS_InPartner.Tables(0).Rows(cmbInPartner.SelectedIndex)("KODS"), String))
                End If
            Case Else
                tbKODSTR.Text = ""
                tbNameSTRZaim.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Enter jumps to the currency code combo. The fixed chain runs cmbInPartner, cmbVALK68,
    ''' tbSUMPZaim, tbSUM_PROCZaim, then tbDOLUpolnomB on TabPodpisi.
    ''' </summary>
    Private Sub cmbInPartner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbInPartner.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbVALK68.Focus()
        End If
    End Sub
#End Region

#Region "tbSUMPZaim"
    Private Sub tbSUMPZaim_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMPZaim.GotFocus
        tbSUMPZaim.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' An explicit Focus target keeps this chain independent of the form's tab order.
    ''' </summary>
    Private Sub tbSUMPZaim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMPZaim.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUM_PROCZaim.Focus()
        End If
    End Sub
#End Region

#Region "tbSUM_PROCZaim"

    Private Sub tbSUM_PROCZaim_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_PROCZaim.GotFocus
        tbSUM_PROCZaim.SelectionLength = 0
    End Sub

    Private Sub tbSUM_PROCZaim_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUM_PROCZaim.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The page is selected before Focus, because a control on a page that is not shown
            ' cannot take focus. Changing the page raises TabPS_Credit_SelectedIndexChanged, which
            ' only acts on TabGRAF_VOZVRAT and TabZAIM.
            TabPS_Credit.SelectedTab = TabPodpisi
            tbDOLUpolnomB.Focus()
        End If
    End Sub

#End Region

#Region "gridZAIM"

    ''' <summary>
    ''' Copies the current gridZAIM row into the edit controls. The partner is matched on PARTNER_ID
    ''' in cmbInPartner_ID, and that index is then copied to cmbInPartner. The handler of
    ''' cmbInPartner refills tbNameSTRZaim and tbKODSTR, or blanks them when the id was not found
    ''' and the index is -1.
    ''' </summary>
    Private Sub gridZAIM_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridZAIM.CurrentCellChanged
        If gridZAIM.CurrentRowIndex >= 0 Then
            cmbInPartner_ID.SelectedIndex = cmbInPartner_ID.FindStringExact(Trim(CType(gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "PARTNER_ID")), String)))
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
            ' FindString matches the first item that begins with the trimmed code, so when one
            ' code is the start of another, list order decides which item is chosen. Setting the
            ' index fires cmbVALK68_SelectedIndexChanged, which moves cmbNameVALK68 to the same
            ' position.
            cmbVALK68.SelectedIndex = cmbVALK68.FindString(Trim(CType(gridZAIM.Item(gridZAIM.CurrentRowIndex, TSGrids.GetColNumberByName(tsgridZAIM, tsgridZAIMColumnsCount, "VALK")), String)))

        End If
    End Sub
#End Region

#Region "tbD_KONTR"

    ''' <summary>
    ''' The date boxes share one pattern. FiltrInputDate runs on every text change, including
    ''' changes made from code, and FormatInputDate runs once focus leaves the box.
    ''' </summary>
    Private Sub tbD_KONTR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.TextChanged
        FiltrInputDate(tbD_KONTR)
    End Sub


    Private Sub tbD_KONTR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.LostFocus
        FormatInputDate(tbD_KONTR)
    End Sub

#End Region

#Region "tbD_END"

    ''' <summary>
    ''' Same filter-on-change, format-on-leave pairing as tbD_KONTR.
    ''' </summary>
    Private Sub tbD_END_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.TextChanged
        FiltrInputDate(tbD_END)
    End Sub


    Private Sub tbD_END_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.LostFocus
        FormatInputDate(tbD_END)
    End Sub

#End Region

#Region "tbD_PS_MOD"
    Private Sub tbD_PS_MOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.TextChanged
        FiltrInputDate(tbD_PS_MOD)
    End Sub


    Private Sub tbD_PS_MOD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS_MOD.LostFocus
        FormatInputDate(tbD_PS_MOD)
    End Sub


#End Region

#Region "tbD_CLOSE"

    ''' <summary>
    ''' Same date pairing; the format step only happens when the user leaves the box.
    ''' </summary>
    Private Sub tbD_CLOSE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.TextChanged
        FiltrInputDate(tbD_CLOSE)
    End Sub


    Private Sub tbD_CLOSE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.LostFocus
        FormatInputDate(tbD_CLOSE)
    End Sub

#End Region

#Region "tbD_VOZV"

    ''' <summary>
    ''' This also fires when gridGRAF_VOZVR_CurrentCellChanged fills the box, so loaded dates pass
    ''' through the same filter as typed ones.
    ''' </summary>
    Private Sub tbD_VOZV_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_VOZV.TextChanged
        FiltrInputDate(tbD_VOZV)
    End Sub


    Private Sub tbD_VOZV_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_VOZV.LostFocus
        FormatInputDate(tbD_VOZV)
    End Sub

#End Region

#Region "tbD_PROC"

    ''' <summary>
    ''' Also triggered by the grid row copy, because that copy assigns tbD_PROC.Text.
    ''' </summary>
    Private Sub tbD_PROC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PROC.TextChanged
        FiltrInputDate(tbD_PROC)
    End Sub


    Private Sub tbD_PROC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PROC.LostFocus
        FormatInputDate(tbD_PROC)
    End Sub

#End Region


#Region "tbDatePodpisiB"

    ''' <summary>
    ''' tbDatePodpisiB, tbDatePodpisiR1 and tbDatePodpisiR2 follow the same filter-then-format
    ''' pattern as the other date boxes.
    ''' </summary>
    Private Sub tbDatePodpisiB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiB.TextChanged
        FiltrInputDate(tbDatePodpisiB)
    End Sub


    Private Sub tbDatePodpisiB_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiB.LostFocus
        FormatInputDate(tbDatePodpisiB)
    End Sub

#End Region

#Region "tbDatePodpisiR1"

    Private Sub tbDatePodpisiR1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR1.TextChanged
        FiltrInputDate(tbDatePodpisiR1)
    End Sub


    Private Sub tbDatePodpisiR1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR1.LostFocus
        FormatInputDate(tbDatePodpisiR1)
    End Sub

#End Region

#Region "tbDatePodpisiR2"

    Private Sub tbDatePodpisiR2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR2.TextChanged
        FiltrInputDate(tbDatePodpisiR2)
    End Sub


    Private Sub tbDatePodpisiR2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDatePodpisiR2.LostFocus
        FormatInputDate(tbDatePodpisiR2)
    End Sub

#End Region


#Region "cmbKodContract"
    ''' <summary>
    ''' Consumes Chr(13), the Enter character, so it never reaches the combo's own key processing.
    ''' The same guard repeats on the combos below.
    ''' </summary>
    Private Sub cmbKodContract_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKodContract.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
#End Region

#Region "cmbListInPartner"
    Private Sub cmbListInPartner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbListInPartner.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
#End Region

#Region "cmbKVALK"
    Private Sub cmbKVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKVALK.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
#End Region

#Region "cmbF2_R3_G10"
    Private Sub cmbF2_R3_G10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbF2_R3_G10.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
#End Region

#Region "cmbF2_R61_G2"
    Private Sub cmbF2_R61_G2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbF2_R61_G2.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
#End Region

#Region "cmbInPartner"
    Private Sub cmbInPartner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbInPartner.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
#End Region

#Region "cmbFIOUpolnomB"
    Private Sub cmbFIOUpolnomB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFIOUpolnomB.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
#End Region

#Region "cmbFIOUpolnomR1"
    Private Sub cmbFIOUpolnomR1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFIOUpolnomR1.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
#End Region

#Region "cmbFIOUpolnomR2"
    Private Sub cmbFIOUpolnomR2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFIOUpolnomR2.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
#End Region


#Region "tbSUMK"

    ''' <summary>
    ''' Sum boxes pair FiltrInputSum on each text change with FormatInputSum when focus leaves.
    ''' </summary>
    Private Sub tbSUMK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        FiltrInputSum(tbSUMK)
    End Sub


    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        FormatInputSum(tbSUMK)
    End Sub

#End Region

#Region "tbR3_G7"

    Private Sub tbR3_G7_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.TextChanged
        FiltrInputSum(tbR3_G7)
    End Sub


    Private Sub tbR3_G7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbR3_G7.LostFocus
        FormatInputSum(tbR3_G7)
    End Sub

#End Region

#Region "tbF2_R3_G8"

    Private Sub tbF2_R3_G8_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R3_G8.TextChanged
        FiltrInputSum(tbF2_R3_G8)
    End Sub


    Private Sub tbF2_R3_G8_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R3_G8.LostFocus
        FormatInputSum(tbF2_R3_G8)
    End Sub

#End Region

#Region "tbF2_R61_G1"

    Private Sub tbF2_R61_G1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G1.TextChanged

    End Sub


    Private Sub tbF2_R61_G1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G1.LostFocus

    End Sub

#End Region

#Region "tbF2_R61_G4"

    Private Sub tbF2_R61_G4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G4.TextChanged

    End Sub


    Private Sub tbF2_R61_G4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R61_G4.LostFocus

    End Sub

#End Region

#Region "tbF2_R62_G2"

    Private Sub tbF2_R62_G2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R62_G2.TextChanged
        FiltrInputSum(tbF2_R62_G2)
    End Sub


    Private Sub tbF2_R62_G2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R62_G2.LostFocus
        FormatInputSum(tbF2_R62_G2)
    End Sub

#End Region

#Region "tbSUM_VOZV"

    ''' <summary>
    ''' Also triggered by gridGRAF_VOZVR_CurrentCellChanged, so the grid's sum is filtered the same
    ''' way as typed input.
    ''' </summary>
    Private Sub tbSUM_VOZV_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_VOZV.TextChanged
        FiltrInputSum(tbSUM_VOZV)
    End Sub


    Private Sub tbSUM_VOZV_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_VOZV.LostFocus
        FormatInputSum(tbSUM_VOZV)
    End Sub

#End Region

#Region "tbSUM_PROC"

    Private Sub tbSUM_PROC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_PROC.TextChanged
        FiltrInputSum(tbSUM_PROC)
    End Sub


    Private Sub tbSUM_PROC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_PROC.LostFocus
        FormatInputSum(tbSUM_PROC)
    End Sub

#End Region

#Region "tbF2_R67_SUM"

    Private Sub tbF2_R67_SUM_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R67_SUM.TextChanged
        FiltrInputSum(tbF2_R67_SUM)
    End Sub


    Private Sub tbF2_R67_SUM_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbF2_R67_SUM.LostFocus
        FormatInputSum(tbF2_R67_SUM)
    End Sub

#End Region

#Region "tbSUMPZaim"

    ''' <summary>
    ''' Also runs when gridZAIM_CurrentCellChanged writes the SUMP value into this box.
    ''' </summary>
    Private Sub tbSUMPZaim_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMPZaim.TextChanged
        FiltrInputSum(tbSUMPZaim)
    End Sub


    Private Sub tbSUMPZaim_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMPZaim.LostFocus
        FormatInputSum(tbSUMPZaim)
    End Sub

#End Region

#Region "tbSUM_PROCZaim"

    Private Sub tbSUM_PROCZaim_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_PROCZaim.TextChanged
        FiltrInputSum(tbSUM_PROCZaim)
    End Sub


    Private Sub tbSUM_PROCZaim_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUM_PROCZaim.LostFocus
        FormatInputKURS(tbSUM_PROCZaim)
    End Sub

#End Region

#Region "tbN_PS_MOD"

    ''' <summary>
    ''' Only a filter is attached to this box; no formatting step runs when focus leaves it.
    ''' </summary>
    Private Sub tbN_PS_MOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_PS_MOD.TextChanged
        FiltrInputNumber(tbN_PS_MOD)
    End Sub

#End Region

#Region "cmbVALK68"

    ''' <summary>
    ''' Mirrors the code combo onto the name combo. cmbNameVALK68_SelectedIndexChanged echoes the
    ''' same index back, which leaves it unchanged and ends the exchange. Both lists are passed
    ''' together to VK.DogovorVALKRead, and the mirror relies on their entries lining up position by
    ''' position.
    ''' </summary>
    Private Sub cmbVALK68_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK68.SelectedIndexChanged
        cmbNameVALK68.SelectedIndex = cmbVALK68.SelectedIndex
    End Sub

    ''' <summary>
    ''' Enter jumps straight to tbSUMPZaim; the KeyPress handler below swallows the Enter character
    ''' itself.
    ''' </summary>
    Private Sub cmbVALK68_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK68.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMPZaim.Focus()
        End If
    End Sub

    Private Sub cmbVALK68_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK68.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Resolves text that was typed rather than picked from the list. Non-empty text must exactly
    ''' match an item, otherwise SelectedIndex becomes -1. For example, a code absent from the list
    ''' triggers the error path.
    ''' </summary>
    Private Sub cmbVALK68_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK68.Validated
        If Len(cmbVALK68.Text.Trim) <> 0 Then
            cmbVALK68.SelectedIndex = cmbVALK68.FindStringExact(cmbVALK68.Text.Trim)
            If cmbVALK68.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в списке.", "Сообщение")
                ' Refocusing sends the user back to correct the code, and cmbNameVALK68 is cleared
                ' so that no name stays paired with an unknown code.
                cmbVALK68.Focus()
                cmbNameVALK68.SelectedIndex = -1
            End If
        Else
            ' Empty text means no currency. Only the name box is cleared, and no message is shown.
            cmbNameVALK68.SelectedIndex = -1
        End If
    End Sub


#End Region

#Region "cmbNameVALK68"
    ''' <summary>
    ''' Choosing a name selects the code at the same index; the echo back through
    ''' cmbVALK68_SelectedIndexChanged changes nothing.
    ''' </summary>
    Private Sub cmbNameVALK68_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK68.SelectedIndexChanged
        cmbVALK68.SelectedIndex = cmbNameVALK68.SelectedIndex
    End Sub

    ''' <summary>
    ''' Enter from the name combo lands on the same target as from the code combo.
    ''' </summary>
    Private Sub cmbNameVALK68_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK68.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMPZaim.Focus()
        End If
    End Sub
    Private Sub cmbNameVALK68_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK68.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

#End Region

#Region "TabPS_Credit"

    ''' <summary>
    ''' Refreshes a tab page's data each time the page is selected, but only while its container is
    ''' enabled. Names are compared trimmed and upper-cased, so differences in case between the
    ''' literal and the control name do not matter.
    ''' </summary>
    Private Sub TabPS_Credit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPS_Credit.SelectedIndexChanged
        If TabPS_Credit.SelectedTab.Name.Trim.ToUpper = "TabGRAF_VOZVRAT".Trim.ToUpper And gbGRAF_VOZVR.Enabled = True Then
            ' Both lists are cleared before VK.DogovorVALKRead adds entries, so reopening the page
            ' does not duplicate items.
            cmbVALK64.Items.Clear()
            cmbNameVALK64.Items.Clear()
            ' When VK.DogovorVALKRead returns 0, both the selection and any leftover text in the
            ' code combo are cleared.
            If VK.DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, cmbVALK64, cmbNameVALK64) = 0 Then
                cmbVALK64.SelectedIndex = -1
                cmbVALK64.Text = ""
            End If
            ' Called after the currency lists are refilled, so any later VALK lookup in
            ' gridGRAF_VOZVR_CurrentCellChanged searches the current list.
            Load_GRAF_VOZVR(0)
        End If

        ' The same refresh for TabZAIM, gated on the page's own Enabled flag instead of on a group
        ' box.
        If TabPS_Credit.SelectedTab.Name.Trim.ToUpper = "TabZAIM".Trim.ToUpper And TabZAIM.Enabled = True Then
            cmbVALK68.Items.Clear()
            cmbNameVALK68.Items.Clear()
            If VK.DogovorVALKRead(RESIDENT_ID_Saved, ID_Saved, 0, cmbVALK68, cmbNameVALK68) = 0 Then
                cmbVALK68.SelectedIndex = -1
                cmbVALK68.Text = ""
            End If

            Load_ZAIM(0)
        End If

    End Sub

#End Region

#Region "cmbVALK64"

    ''' <summary>
    ''' Same two-way index mirror as cmbVALK68, for the pair used by gridGRAF_VOZVR.
    ''' </summary>
    Private Sub cmbVALK64_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK64.SelectedIndexChanged
        cmbNameVALK64.SelectedIndex = cmbVALK64.SelectedIndex
    End Sub

    ''' <summary>
    ''' Unlike cmbVALK68, Enter here follows the tab order instead of a fixed target.
    ''' </summary>
    Private Sub cmbVALK64_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK64.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub cmbVALK64_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK64.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The exact-match check from cmbVALK68_Validated, applied to cmbVALK64. On failure, focus
    ''' returns to the combo and the name box is cleared.
    ''' </summary>
    Private Sub cmbVALK64_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK64.Validated
        If Len(cmbVALK64.Text.Trim) <> 0 Then
            cmbVALK64.SelectedIndex = cmbVALK64.FindStringExact(cmbVALK64.Text.Trim)
            If cmbVALK64.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в списке.", "Сообщение")
                cmbVALK64.Focus()
                cmbNameVALK64.SelectedIndex = -1
            End If
        Else
            cmbNameVALK64.SelectedIndex = -1
        End If
    End Sub

#End Region

#Region "cmbNameVALK64"

    Private Sub cmbNameVALK64_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK64.SelectedIndexChanged
        cmbVALK64.SelectedIndex = cmbNameVALK64.SelectedIndex
    End Sub

    Private Sub cmbNameVALK64_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK64.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub cmbNameVALK64_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK64.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

#End Region

#Region "tbPRIM"
    ''' <summary>
    ''' Keeps the caret in place; the first keystroke does not replace the existing note text.
    ''' </summary>
    Private Sub tbPRIM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbPRIM.GotFocus
        tbPRIM.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter leaves this box for TabResidentRekvizit. Selecting the page first lets tbNameR take
    ''' focus, and the tab change handler ignores this page.
    ''' </summary>
    Private Sub tbPRIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPRIM.KeyDown
        If e.KeyCode = Keys.Enter Then
            TabPS_Credit.SelectedTab = TabResidentRekvizit
            tbNameR.Focus()
        End If
    End Sub

#End Region

#Region "tbD_PS"

    Private Sub tbD_PS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS.GotFocus
        tbD_PS.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Enter moves to tbN_PS along a fixed jump, not by tab order.
    ''' </summary>
    Private Sub tbD_PS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PS.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbN_PS.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only formatting is attached here; the text is not filtered while the user types.
    ''' </summary>
    Private Sub tbD_PS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PS.LostFocus
        FormatInputDate(tbD_PS)
    End Sub

#End Region

End Class
End Namespace
