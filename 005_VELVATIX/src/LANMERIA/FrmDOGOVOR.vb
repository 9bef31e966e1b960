' Shows the contracts of the current participant in a DataGrid, with a combo box that selects one
' contract or all of them. Load copies the controls into Shared fields and calls Load_Cmb.
' Load_Cmb fills the combo from U_DOGOVOR_SELECT and lets REFRESH.PositionInCmb pick an item. A
' selection change calls Load_Grid, which queries by resident and chosen contract, applies the row
' filter named by intFiltr, rebinds the shared table style and restores the position. All state is
' Shared so FrmMain and REFRESH can drive the form, and intStateFrm decides whether either loader
' runs at all.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
''' <summary>
''' The form is never really closed: Closing cancels and hides it, so this instance and the Shared
''' control references stay valid for later activations.
''' </summary>
Public Class FrmDOGOVOR

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Объявления переменных"

    ''' <summary>
    ''' Chooses the RowFilter in Load_Grid: 0 and 5 show everything, 1 and 2 keep rows with or
    ''' without PS_ID, 3 keeps the current PS, 4 the current partner, 6 and 7 groups of VID_KONTR
    ''' codes, 8 one contract, 9 strRowFiltr; the SetFiltr_* methods set it.
    ''' </summary>
    Public Shared intFiltr As Integer = 0

    Public Shared FGrid As DataGrid
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    Public Shared blnEnhFiltrOn As Boolean = False
    ''' <summary>
    ''' Form state: -1 before the first Load, 0 shown, 1 minimized, 3 hidden from state 0, 4 hidden
    ''' from any other state; Load_Cmb and Load_Grid do nothing unless it is 0 or 1.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1
    ''' <summary>
    ''' Number of rows in the filtered view after the last Load_Grid; feeds the "current / total"
    ''' status text and blocks double-click editing of an empty grid.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0
    ''' <summary>
    ''' Flipped by MnuColorOnOff; the popup menu reads it to label that item, and the table style is
    ''' rebuilt after each flip.
    ''' </summary>
    Public Shared Priz_Color As Boolean = True


    ''' <summary>
    ''' Holds the combo query result; Load_Cmb clears and refills it each time and reads it back as
    ''' Tables(0).
    ''' </summary>
    Public Shared DS_DOG As New DataSet
    ''' <summary>
    ''' Caption prefix naming the active filter; strNameFiltrTail is appended only while a single
    ''' contract is selected in the combo.
    ''' </summary>
    Public Shared strNameFiltr As String = ""
    Public Shared strNameFiltrTail As String = " (по выбранному Договору)"

    ''' <summary>
    ''' Set from the real controls in Load so the Shared methods, which have no instance, can reach
    ''' them; FCombobox_ID holds the contract id at the same index as each text in FCombobox.
    ''' </summary>
    Public Shared FStatusBarPanel1 As StatusBarPanel
    Public Shared FCombobox As ComboBox
    Public Shared FCombobox_ID As ComboBox

#End Region

    ''' <summary>
    ''' Remembers whether the form was shown (3) or minimized (4) at closing, so Activated can
    ''' restore the matching state and reload.
    ''' </summary>
    Private Sub FrmDOGOVOR_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If intStateFrm = 0 Then
            intStateFrm = 3
        Else
            intStateFrm = 4
        End If

        LANMERIA.REFRESH.RedirectMDIForm("FrmDOGOVOR")
        ' Cancelling keeps the form alive; letting it close would leave FGrid, FCombobox and the
        ' other Shared fields pointing at disposed controls.
        e.Cancel = True

        Me.Hide()
        LANMERIA.REFRESH.DefEnabledToolBarGeneral()

        ' If the files form is tied to some other form, it is reloaded for the form that is now
        ' last active.
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper <> [GLOBAL].strLastMDIForm.Trim.ToUpper Then
            FrmFiles.Load_Grid(0, [GLOBAL].strLastMDIForm)
        End If

    End Sub

    ''' <summary>
    ''' The Shared references must be set before Load_Cmb, which uses all of them, and intStateFrm
    ''' must be 0 for Load_Cmb to pass its state check.
    ''' </summary>
    Private Sub FrmDOGOVOR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intStateFrm = 0

        FGrid = GridDOGOVOR
        FCombobox = cmbDOGOVOR
        FCombobox_ID = cmbDOGOVOR_ID
        FStatusBarPanel1 = StatusBarPanel1

        Load_Cmb(0)

    End Sub

    Private Sub FrmDOGOVOR_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' The Tag recorded here is what MouseDown compares against to decide whether this form may
        ' show its context menu.
        [GLOBAL].strLastMDIForm = CStr(Me.Tag)
        ' Coming back after a hide: 3 becomes 0 and 4 becomes 1, both states that allow loading,
        ' and the combo and contracts are reread; a plain re-activation only refreshes the
        ' toolbar.
        If intStateFrm = 3 Then
            intStateFrm = 0
            Load_Cmb(0)
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Load_Cmb(0)
        Else
            LANMERIA.REFRESH.DefEnabledToolBarGeneral()
        End If

        If FrmFiles.strMDIFormForFiles.Trim.ToUpper <> [GLOBAL].strLastMDIForm.Trim.ToUpper Then
            FrmFiles.Load_Grid(0, [GLOBAL].strLastMDIForm)
        End If
    End Sub

    Private Sub GridDOGOVOR_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridDOGOVOR.CurrentCellChanged
        ' Selecting the whole current row keeps it highlighted; the status shows a one-based
        ' position, so the third of ten rows reads "3 / 10".
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

        FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString + " / " + intFGridRowCount.ToString)

        ' When the files form is bound to this form, it is reloaded so it follows the newly
        ' current contract.
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmDOGOVOR".Trim.ToUpper Then
            FrmFiles.Load_Grid(0, FrmFiles.strMDIFormForFiles)
        End If
    End Sub

    Private Sub GridDOGOVOR_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridDOGOVOR.DoubleClick
        ' Editing needs a current row, so an empty grid ignores double-clicks.
        If intFGridRowCount > 0 Then
            FrmMain.ButtonEditClick()
        End If
    End Sub

    Private Sub FrmDOGOVOR_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        StatusBarPanel1.Width = Me.Width

        ' Minimizing sets state 1; restoring or maximizing from state 1 returns to 0, and each
        ' change refreshes the toolbar buttons.
        If Me.WindowState = FormWindowState.Minimized Then
            intStateFrm = 1
            LANMERIA.REFRESH.DefEnabledToolBarGeneral()
        End If

        If (Me.WindowState = FormWindowState.Normal And intStateFrm = 1) Or (Me.WindowState = FormWindowState.Maximized And intStateFrm = 1) Then
            intStateFrm = 0
            LANMERIA.REFRESH.DefEnabledToolBarGeneral()
        End If

    End Sub

    ''' <summary>
    ''' The context menu items only forward to FrmMain, so they run the same code as the main
    ''' toolbar buttons.
    ''' </summary>
    Private Sub MnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuAdd.Click
        FrmMain.ButtonAddClick()
    End Sub

    Private Sub MnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuEdit.Click
        FrmMain.ButtonEditClick()
    End Sub

    Private Sub MnuDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuDel.Click
        FrmMain.ButtonDeleteClick()
    End Sub

    Private Sub MnuFindL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFindL.Click
        FrmMain.ButtonFindClick()
    End Sub

    Private Sub CntMnuDOGOVOR_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuDOGOVOR.Popup
        ' Each item mirrors its toolbar button; the current-PS filters need non-blank text in
        ' FrmMain's PS combo, and the partner filter needs a partner id above zero.
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled
        MnuFiltr.Enabled = FrmMain.FToolBarFiltr.Enabled

        If FrmMain.FCmbPS.Text.Trim.Length <> 0 Then
            MnuFiltrCurPS.Enabled = True
            MnuFiltrCurPSplus.Enabled = True
        Else
            MnuFiltrCurPS.Enabled = False
            MnuFiltrCurPSplus.Enabled = False
        End If

        If LANMERIA.REFRESH.GetCurPARTNER_ID() > 0 Then
            MnuFiltrCurPartner.Enabled = True
        Else
            MnuFiltrCurPartner.Enabled = False
        End If

        MnuColor.Enabled = True
        ' The colour item names the action it will take, so it reads "enable" while colouring is
        ' off and "disable" while it is on.
        If Priz_Color = False Then
            MnuColorOnOff.Text = "Включить"
        Else
            MnuColorOnOff.Text = "Отключить"
        End If

    End Sub

    Private Sub GridDOGOVOR_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridDOGOVOR.MouseDown
        ' The context menu is attached only while this form is the last activated MDI form;
        ' otherwise a right click shows no menu at all.
        If UCase([GLOBAL].strLastMDIForm.Trim) = UCase(Me.Tag.ToString.Trim) Then  ' Activeform объявлено в GlOBAL.vb
            If e.Button = MouseButtons.Right Then
                FGrid.ContextMenu = CntMnuDOGOVOR
            End If
        Else
            If e.Button = MouseButtons.Right Then
                FGrid.ContextMenu = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds both combos in parallel and passes pID to PositionInCmb to choose the item to
    ''' select. With two contracts the lists become the "all" item with id "0", then each contract's
    ''' text with its DOG_ID, so row i sits at index i + 1. The connection is closed in Finally
    ''' whether or not the read succeeded.
    ''' </summary>
    Public Shared Sub Load_Cmb(ByVal pID As Integer)
        If intStateFrm = 0 Or intStateFrm = 1 Then
            FCombobox.Items.Clear()
            FCombobox_ID.Items.Clear()
            FCombobox_ID.Text = ""

            ' The caption falls back to the filter name alone until a single contract is chosen
            ' again.
            FGrid.CaptionText = strNameFiltr
            strNameFiltrTail = ""

            Try
                gConString.Open()
                Dim adapter_Info_in_the_combo1 As New SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT @RESIDENT_ID = " + LANMERIA.REFRESH.GetCurRESIDENT_ID().ToString, gConString)
                ' Clear removes rows but keeps the DOG_COMBO table, so Fill refills it and it
                ' stays Tables(0).
                DS_DOG.Clear()
                adapter_Info_in_the_combo1.Fill(DS_DOG, "DOG_COMBO")

                ' The "all" item is added only when contracts exist, so an empty participant gets
                ' an empty combo.
                If DS_DOG.Tables(0).Rows.Count > 0 Then
                    FCombobox.Items.Add("<все Договоры текущего Участника ВЭД>")
                    FCombobox_ID.Items.Add("0")
                End If

                For i As Integer = 0 To DS_DOG.Tables(0).Rows.Count - 1
                    ' Each text joins the number, date formatted dd.MM.yyyy and partner name; a
                    ' D_KONTR that CDate cannot convert throws and ends in the Catch message.
                    FCombobox.Items.Add("Договор № " + Trim(DS_DOG.Tables(0).Rows(i)("N_KONTR").ToString()) + _
                                       "  от " + Format(CDate(DS_DOG.Tables(0).Rows(i)("D_KONTR")), "dd.MM.yyyy") + _
                                       "  с " + Trim(DS_DOG.Tables(0).Rows(i)("NAMEP").ToString()))
                    FCombobox_ID.Items.Add(DS_DOG.Tables(0).Rows(i)("DOG_ID"))
                Next

                ' When the selected item changes, cmbDOGOVOR_SelectedIndexChanged reloads the grid
                ' for the chosen contract.
                LANMERIA.REFRESH.PositionInCmb("FrmDOGOVOR", intStateFrm, FCombobox, FCombobox_ID, pID)

                ' With no contracts there is no item to select and no selection change, so the
                ' grid is loaded directly here.
                If DS_DOG.Tables(0).Rows.Count = 0 Then
                    Load_Grid(0, 0)
                End If
            Catch myException As Exception
                Common.MsgError("Ошибка чтения информации из таблицы U_DOGOVOR." & Chr(13) & Chr(10) & myException.Message.ToString, "Сообщение об ошибке")
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' pID is a contract id and pID2 its DOG_NPP; both are used only to restore the selection
    ''' afterwards, except with filter 8. The query takes the resident and the contract currently
    ''' chosen in the combo. Data goes into a local DataSet each call, so nothing is kept between
    ''' loads apart from the grid binding.
    ''' </summary>
    Public Shared Sub Load_Grid(ByVal pID As Integer, ByVal pID2 As Integer)
        Dim DS As New DataSet
        Dim DV As New DataView

        If intStateFrm = 0 Or intStateFrm = 1 Then
            Try
                Dim adapter_Info_in_the_grid As New SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_BY_ID " & _
                                                                   " @RESIDENT_ID = '" + LANMERIA.REFRESH.GetCurRESIDENT_ID().ToString + "'" + _
                                                                   ", @DOG_ID      = " + LANMERIA.REFRESH.GetCurDOGOVOR_ID_From_Cmb.ToString, gConString)
                adapter_Info_in_the_grid.Fill(DS, "U_DOGOVOR")
                DV = DS.Tables(0).DefaultView

                ' Filters apply to the default view, not the query; for partner 17, filter 4 gives
                ' "PARTNER_ID = 17 or PARTNER_ID2 = 17".
                Select Case intFiltr
                    Case 0
                        DV.RowFilter = ""
                    Case 1
                        DV.RowFilter = "PS_ID is not null"
                    Case 2
                        DV.RowFilter = "PS_ID is null"
                    Case 3
                        DV.RowFilter = "PS_ID = " + LANMERIA.REFRESH.GetCurPS_ID_From_Cmb.ToString
                    Case 4
                        DV.RowFilter = "PARTNER_ID = " + LANMERIA.REFRESH.GetCurPARTNER_ID.ToString + " or PARTNER_ID2 = " + LANMERIA.REFRESH.GetCurPARTNER_ID.ToString
                    Case 5
                        DV.RowFilter = ""
                    Case 6
                        DV.RowFilter = "VID_KONTR = '1'	OR VID_KONTR = '2'	OR VID_KONTR = '3'	OR VID_KONTR = '4'	OR VID_KONTR = '9'"
                    Case 7
                        DV.RowFilter = "VID_KONTR = '5'	OR VID_KONTR = '6'"
                    Case 8
                        ' After this call the view keeps only the row whose DOG_ID equals pID.
                        VK.GetDOGOVOR_forPS(pID, pID2, LANMERIA.REFRESH.GetCurRESIDENT_ID(), LANMERIA.REFRESH.GetCurPS_ID_From_Cmb)
                        DV.RowFilter = "DOG_ID = " + pID.ToString
                    Case 9
                        DV.RowFilter = strRowFiltr
                End Select
                ' The old style is removed before rebinding and added again after, so the new view
                ' is shown with the shared FTS.
                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                ' Binding the filtered view means later RowFilter changes on DV show up in the
                ' grid without another query.
                FGrid.DataSource = DV

                '************** оптимизация настройки грида пользователя
                If FTS Is Nothing Then  ' если настройка грида ранее не инициализировалась
                    ' The table style is built only on the first load; later loads reuse FTS, and
                    ' the layout menu handlers rebuild it through the same call.
                    TSGrids.SetTSForGrids("FrmDOGOVOR", "U_DOGOVOR", FTS, FTSColumnsCount, TSGrids.gGridFrmDOGOVOR, _
                                          TSGrids.gGridFrmDOGOVOR_Flag_User)
                End If

                ' Clearing then adding leaves FTS as the one style on the grid.
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)

                ' The count comes from the filtered view, so the status shows visible rows, not
                ' rows returned by the query.
                intFGridRowCount = DV.Count
                FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString + " / " + intFGridRowCount.ToString)

                If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmDOGOVOR".Trim.ToUpper Then
                    FrmFiles.Load_Grid(0, FrmFiles.strMDIFormForFiles)
                End If
            Catch myException As Exception
                ' Return skips the positioning and toolbar refresh below, while Finally still
                ' closes the connection.
                Common.MsgError("Ошибка чтения информации из таблицы U_DOGOVOR." & Chr(13) & Chr(10) & myException.Message.ToString, "Договоры")
                Return
            Finally
                gConString.Close()
            End Try

            ' Moves the selection back to the row matching pID2 and pID for the current resident,
            ' if the new view still contains it.
            LANMERIA.REFRESH.PositionInGrid3("FrmDOGOVOR", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "DOG_NPP", pID2, "DOG_ID", pID, _
                        "RESIDENT_ID", LANMERIA.REFRESH.GetCurRESIDENT_ID())

            LANMERIA.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub

    Private Sub GridDOGOVOR_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridDOGOVOR.Paint
        ' Runs on every repaint, so the whole current row stays selected after any redraw.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

        ' Set once per header click in MouseUp; here the saved contract is found again in the
        ' re-sorted rows and the flag is cleared, so this runs once per sort.
        If FlagForPaint = True Then
            LANMERIA.REFRESH.PositionInGrid3("FrmDOGOVOR", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "DOG_NPP", FrmDOGOVOR_Contract.DOG_NPP_Saved, "DOG_ID", FrmDOGOVOR_Contract.DOG_ID_Saved, _
                            "RESIDENT_ID", LANMERIA.REFRESH.GetCurRESIDENT_ID())
            ' CurrentColumn is the header column from MouseUp, so the current cell lands in the
            ' column just sorted.
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If

    End Sub

    Private Sub MnuTunGrid_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        ' Only acts when switching from default to user layout; clicking an already checked item
        ' changes nothing.
        If MnuTunGrid_User.Checked = False Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False

            TSGrids.gGridFrmDOGOVOR_Flag_User = True
            TSGrids.SetTSForGrids("FrmDOGOVOR", "U_DOGOVOR", FTS, FTSColumnsCount, TSGrids.gGridFrmDOGOVOR, _
                                   TSGrids.gGridFrmDOGOVOR_Flag_User)

        End If

    End Sub

    Private Sub MnuTunGrid_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click

        ' The user's column widths are saved before the switch so they are not lost while the
        ' default layout is shown.
        If True = TSGrids.gGridFrmDOGOVOR_Flag_User Then
            TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmDOGOVOR)
        End If

        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False

        TSGrids.gGridFrmDOGOVOR_Flag_User = False
        TSGrids.SetTSForGrids("FrmDOGOVOR", "U_DOGOVOR", FTS, FTSColumnsCount, TSGrids.gGridFrmDOGOVOR, _
                               TSGrids.gGridFrmDOGOVOR_Flag_User)

    End Sub

    ''' <summary>
    ''' Widths are saved before the tuning dialog opens, and the check marks are set from the flag
    ''' afterwards because the dialog can change it.
    ''' </summary>
    Private Sub MnuTunGrid_Mod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        If True = TSGrids.gGridFrmDOGOVOR_Flag_User Then
            TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmDOGOVOR)
        End If

        Dim FrmTSGridsTuning As New FrmTSGridsTuning

        FrmTSGridsTuning.ShowDialog()
        FrmTSGridsTuning.Dispose()

        MnuTunGrid_User.Checked = TSGrids.gGridFrmDOGOVOR_Flag_User
        MnuTunGrid_Default.Checked = Not TSGrids.gGridFrmDOGOVOR_Flag_User

    End Sub

    Private Sub cmbDOGOVOR_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDOGOVOR.SelectedIndexChanged
        ' Keeps the id combo at the same index as the text combo; index 0 (the "all" item) or -1
        ' gives no caption tail, any higher index adds it.
        FCombobox_ID.SelectedIndex = FCombobox.SelectedIndex
        If FCombobox.SelectedIndex > 0 Then
            strNameFiltrTail = " (по выбранному Договору)"
        Else
            strNameFiltrTail = ""
        End If
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        ' Reloads keeping the current contract, so the row stays selected where it still exists.
        Load_Grid(LANMERIA.REFRESH.GetCurDOGOVOR_ID, LANMERIA.REFRESH.GetCurDOGOVOR_NPP)
    End Sub

    Private Sub MnuColorShowLeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuColorShowLeg.Click
        Dim frm1 As New FrmLegenda_SPR_PD
        frm1.ShowDialog()
    End Sub

    Private Sub MnuColorOnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuColorOnOff.Click
        ' Widths are saved before the style is rebuilt so a user layout keeps its columns across
        ' the colour change.
        Priz_Color = Not Priz_Color

        If True = TSGrids.gGridFrmDOGOVOR_Flag_User Then
            TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmDOGOVOR)
        End If

        TSGrids.SetTSForGrids("FrmDOGOVOR", "U_DOGOVOR", FTS, FTSColumnsCount, TSGrids.gGridFrmDOGOVOR, _
                               TSGrids.gGridFrmDOGOVOR_Flag_User)
    End Sub

    Private Sub MnuFiltrAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrAll.Click
        SetFiltr_All()
    End Sub

    ''' <summary>
    ''' Only the unfiltered mode hides the caption; each other SetFiltr_* method shows it with the
    ''' filter name plus any tail.
    ''' </summary>
    Public Shared Sub SetFiltr_All()
        intFiltr = 0
        FGrid.CaptionVisible = False
        FGrid.CaptionText = ""
        strNameFiltr = ""
        Load_Grid(LANMERIA.REFRESH.GetCurDOGOVOR_ID, LANMERIA.REFRESH.GetCurDOGOVOR_NPP)
    End Sub

    ''' <summary>
    ''' Every filter setter follows the same order: mode, caption, then Load_Grid with the current
    ''' contract so the selection is restored.
    ''' </summary>
    Public Shared Sub SetFiltr_CurPS()
        intFiltr = 3
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> Договор по текущему ПС"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(LANMERIA.REFRESH.GetCurDOGOVOR_ID, LANMERIA.REFRESH.GetCurDOGOVOR_NPP)
    End Sub

    ''' <summary>
    ''' Mode 8 also passes the current contract to VK.GetDOGOVOR_forPS inside Load_Grid before
    ''' narrowing the view to that contract.
    ''' </summary>
    Public Shared Sub SetFiltr_CurPSplus() ' от 19.07.2012
        intFiltr = 8
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> Договор по текущему ПС + предыдущие условия Договора"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(LANMERIA.REFRESH.GetCurDOGOVOR_ID, LANMERIA.REFRESH.GetCurDOGOVOR_NPP)
    End Sub

    Public Shared Sub SetFiltr_PoPS()
        intFiltr = 1
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> Договоры с ПС"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(LANMERIA.REFRESH.GetCurDOGOVOR_ID, LANMERIA.REFRESH.GetCurDOGOVOR_NPP)
    End Sub

    ''' <summary>
    ''' Mode 2 keeps only contracts whose PS_ID is null.
    ''' </summary>
    Public Shared Sub SetFiltr_BezPS()
        intFiltr = 2
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> Договоры без ПС"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(LANMERIA.REFRESH.GetCurDOGOVOR_ID, LANMERIA.REFRESH.GetCurDOGOVOR_NPP)
    End Sub

    ''' <summary>
    ''' The popup enables this only when a current partner id above zero exists; both PARTNER_ID
    ''' columns are matched.
    ''' </summary>
    Public Shared Sub SetFiltr_CurPartner()
        intFiltr = 4
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> Договоры с выбранным Иностранным контрагентом"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(LANMERIA.REFRESH.GetCurDOGOVOR_ID, LANMERIA.REFRESH.GetCurDOGOVOR_NPP)
    End Sub

    Public Shared Sub SetFiltr_Enh()
    End Sub

    ''' <summary>
    ''' Mode 6 keeps VID_KONTR codes 1, 2, 3, 4 and 9; mode 7, set below, keeps 5 and 6.
    ''' </summary>
    Public Shared Sub SetFiltr_Contract()
        intFiltr = 6
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> Контрактные Договоры"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(LANMERIA.REFRESH.GetCurDOGOVOR_ID, LANMERIA.REFRESH.GetCurDOGOVOR_NPP)
    End Sub

    Public Shared Sub SetFiltr_Credit()
        intFiltr = 7
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> Кредитные Договоры"
        FGrid.CaptionText = strNameFiltr + strNameFiltrTail
        Load_Grid(LANMERIA.REFRESH.GetCurDOGOVOR_ID, LANMERIA.REFRESH.GetCurDOGOVOR_NPP)

    End Sub

    Public Shared Sub DefDVFromFilterDOGOVOR(ByRef DV As DataView)
        Dim strCriterFiltrEnh As String = ""

        DV.RowFilter = strCriterFiltrEnh

    End Sub
    Public Shared Function CheckExistValueDOGOVOR(ByVal strValue As String, _
                                                ByVal strNameColumn As String, _
                                                ByVal strNameColumnRus As String) As Boolean

        Dim Flag As Boolean = True

        Return Flag

    End Function

    Private Sub MnuFiltrEnh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrEnh.Click
        SetFiltr_Enh()
    End Sub

    Private Sub MnuFiltrCurPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrCurPS.Click
        SetFiltr_CurPS()
    End Sub

    ''' <summary>
    ''' Set when a column header is released and cleared by the next Paint, which redoes the
    ''' positioning after the sort.
    ''' </summary>
    Dim FlagForPaint As Boolean = False
    Private Sub GridDOGOVOR_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridDOGOVOR.MouseUp
        ' Only a header hit counts; the current contract's id and NPP are saved before the sort
        ' reorders rows, since row indexes no longer match afterwards.
        Dim HTI As DataGrid.HitTestInfo = FGrid.HitTest(e.X, e.Y)
        If HTI.Type = DataGrid.HitTestType.ColumnHeader Then

            'V.147 Изменил код, т.к. грид не мог правильно определить текущую строку после сортировки пользователем по любой колонке.
            FlagForPaint = True
            FrmDOGOVOR_Contract.DOG_ID_Saved = LANMERIA.REFRESH.GetCurDOGOVOR_ID()
            FrmDOGOVOR_Contract.DOG_NPP_Saved = LANMERIA.REFRESH.GetCurDOGOVOR_NPP()
            CurrentColumn = HTI.Column
        End If
    End Sub
    ''' <summary>
    ''' Column index of the last header clicked, used by Paint to place the current cell.
    ''' </summary>
    Dim CurrentColumn As Integer

    Private Sub MnuFiltrPoPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrPoPS.Click
        SetFiltr_PoPS()
    End Sub

    Private Sub MnuFiltrBezPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrBezPS.Click
        SetFiltr_BezPS()
    End Sub

    Private Sub MnuFiltrCurPartner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrCurPartner.Click
        SetFiltr_CurPartner()
    End Sub

    Private Sub MnuFiltrContract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrContract.Click
        SetFiltr_Contract()
    End Sub

    Private Sub MnuFiltrCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrCredit.Click
        SetFiltr_Credit()
    End Sub

    ''' <summary>
    ''' Enabled in the popup only while FrmMain's PS combo has text, like the plain current-PS
    ''' filter.
    ''' </summary>
    Private Sub MnuFiltrCurPSplus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrCurPSplus.Click
        SetFiltr_CurPSplus()
    End Sub
End Class
End Namespace
