' Shows the confirming-document rows of the current resident in a DataGrid and lets the user
' filter them, add them to or remove them from a certificate, and open related reports and
' dialogs. Load_Grid is the hub: it runs U_SPR_CONFIRM_SELECT_BY_ID, keeps the unfiltered DataSet
' in DS_GridPD, applies a DataView RowFilter chosen by the shared code intFiltr, rebinds the grid
' and repositions the cursor. Each SetFiltr_* method changes intFiltr and the caption, then calls
' Load_Grid. The shared fields FGrid, FTS and FStatusBarPanel1 are bound in FrmPD_Load, so the
' shared methods work only after the form has loaded once. Closing only hides the form, and
' intStateFrm records that so that Activated reloads the grid, while Load_Grid queries nothing in
' the hidden states.
Imports System.Drawing.SystemIcons
Imports System.Drawing.Printing.PrinterSettings

Namespace VELVATIX
''' <summary>
''' A single MDI child whose instance survives being closed; most behaviour sits in shared members
''' so other forms can drive it through the class name.
''' </summary>
Public Class FrmPD
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared alias of GridPD, set in FrmPD_Load; it stays Nothing until then, so any shared method
    ''' that touches the grid needs the form loaded first.
    ''' </summary>
    Public Shared FGrid As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' Table style for the grid, built on the first successful Load_Grid while it is Nothing and
    ''' reused afterwards; column positions are looked up by name through TSGrids.GetColNumberByName
    ''' with FTSColumnsCount.
    ''' </summary>
    Public Shared FTS As System.Windows.Forms.DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    ''' <summary>
    ''' Shared alias of the status bar panel that shows "current row / row count".
    ''' </summary>
    Public Shared FStatusBarPanel1 As StatusBarPanel

    ''' <summary>
    ''' Filter code read by Load_Grid's Select Case: 0 shows every row, 9 uses the extended filter,
    ''' and the other codes map to fixed RowFilter expressions; a code with no Case leaves the fresh
    ''' view unfiltered.
    ''' </summary>
    Public Shared intFiltr As Integer = 0
    ''' <summary>
    ''' Reset to False by SetFiltr_Enh before its dialog opens; the extended-filter caption is shown
    ''' only if this is True when the dialog returns.
    ''' </summary>
    Public Shared blnEnhFiltrOn As Boolean = False
    ''' <summary>
    ''' Starts at -1, before the first load. Load_Grid queries only in states 0 and 1, so a hidden
    ''' form (3 or 4) is not reloaded until Activated moves it back to 0 or 1.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1 '0 - Обычный стиль, 1 - Размер изменен, 3 - обычный из кнопки отмена при редактировании,4 - размера изменен из кнопки отмена при редактировании

    ''' <summary>
    ''' Row count of the filtered view, not of the raw table; 0 gives the "0 / 0" status, blocks
    ''' double-click editing and disables the row-dependent popup items.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0
    ''' <summary>
    ''' Colour switch flipped by MnuColorOnOff_Click; the menu text shows the opposite action, and
    ''' the table style is rebuilt after every flip.
    ''' </summary>
    Public Shared Priz_Color As Boolean = True
    ''' <summary>
    ''' The last DataSet filled by Load_Grid, before filtering; CheckExistValuePD tests
    ''' extended-filter values against it, so a value counts as present if any row of the resident
    ''' has it, whatever filter is active.
    ''' </summary>
    Public Shared DS_GridPD As New DataSet
    ''' <summary>
    ''' Caption text of the active filter; SetFiltr_All empties it and hides the caption.
    ''' </summary>
    Public Shared strNameFiltr As String = ""

    ''' <summary>
    ''' Standard designer constructor; the grid is not filled until the Load event.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "FrmPD - Load, Activate, Closing, Resize "
    ''' <summary>
    ''' Closing is turned into a hide, so the instance and the shared references to its controls
    ''' stay valid. State 0 becomes 3 and any other state becomes 4, which Activated later maps back
    ''' to 0 or 1 with a reload.
    ''' </summary>
    Private Sub FrmPD_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If intStateFrm = 0 Then
            intStateFrm = 3
        Else
            intStateFrm = 4
        End If

        ' The form's name is handed to REFRESH.RedirectMDIForm while the form is still visible,
        ' before the hide.
        VELVATIX.REFRESH.RedirectMDIForm("FrmPD")

        ' Cancelling keeps the form from being disposed; without it FGrid, FTS and
        ' FStatusBarPanel1 would refer to a dead control on the next Load_Grid call.
        e.Cancel = True
        Me.Hide()

        ' Toolbar enabling is worked out again once this form is gone from view.
        VELVATIX.REFRESH.DefEnabledToolBarGeneral()

        'Refresh Files --------------------------
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper <> [GLOBAL].strLastMDIForm.Trim.ToUpper Then
            ' The files pane is reloaded only when it is bound to a form other than the one now
            ' recorded as the last MDI form.
            FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID, [GLOBAL].strLastMDIForm)
        End If

    End Sub

    ''' <summary>
    ''' The state is set to 0 and the shared aliases are bound before Load_Grid, because Load_Grid
    ''' does nothing unless the state is 0 or 1 and it reaches the grid only through FGrid and
    ''' FStatusBarPanel1.
    ''' </summary>
    Private Sub FrmPD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intStateFrm = 0
        FGrid = GridPD
        FStatusBarPanel1 = StatusBarPanel1
        ' pID 0 is passed on to PositionInGrid2 as the record to find; no particular record is
        ' requested.
        Load_Grid(0)
    End Sub

    ''' <summary>
    ''' Records this form, by its Tag, as the last active MDI form. After a close/hide (state 3 or
    ''' 4) the grid is reloaded and the state goes back to 0 or 1; otherwise only the toolbar is
    ''' refreshed.
    ''' </summary>
    Private Sub FrmPD_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        [GLOBAL].strLastMDIForm = Me.Tag
        ' The reload happens here and not in Closing, because Load_Grid refuses to query in states
        ' 3 and 4.
        If intStateFrm = 3 Then
            intStateFrm = 0
            Load_Grid(0)
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Load_Grid(0)
        Else
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If

        'Refresh Files --------------------------
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper <> [GLOBAL].strLastMDIForm.Trim.ToUpper Then
            ' Same files-pane sync as in Closing, now against this form's Tag.
            FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID, [GLOBAL].strLastMDIForm)
        End If

    End Sub

    ''' <summary>
    ''' Keeps the whole row selected when the current cell moves, updates the position text and,
    ''' when the files pane is bound to this form, reloads it for the new row.
    ''' </summary>
    Private Sub GridPD_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GridPD.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

        ' The position is 1-based: with CurrentRowIndex 4 and 12 filtered rows the panel shows "5
        ' / 12"; with no rows it shows "0 / 0".
        FStatusBarPanel1.Text = CType(IIf(intFGridRowCount = 0, "0 / 0", (CStr(FGrid.CurrentRowIndex + 1)).ToString + " / " + intFGridRowCount.ToString), String)

        'Refresh Files --------------------------
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmPD".Trim.ToUpper Then
            ' The files pane follows the current PD only while it is bound to "FrmPD".
            FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID, FrmFiles.strMDIFormForFiles)
        End If


    End Sub
    ''' <summary>
    ''' Double-click edits only when the filtered view has rows, through the same handler as the
    ''' main toolbar Edit button.
    ''' </summary>
    Private Sub GridPD_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GridPD.DoubleClick
        If intFGridRowCount > 0 Then
            FrmMain.ButtonEditClick()
        End If
    End Sub

    ''' <summary>
    ''' Minimising sets state 1, and restoring or maximising from state 1 sets state 0. The toolbar
    ''' is refreshed on both transitions, so it reflects whether this form is usable.
    ''' </summary>
    Private Sub FrmPD_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The single status panel is stretched to the form width on each resize.
        StatusBarPanel1.Width = Me.Width
        If Me.WindowState = FormWindowState.Minimized Then
            intStateFrm = 1
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If

        ' The test requires state 1, so a resize while the form is hidden in state 3 or 4 does not
        ' change the state here.
        If ((WindowState = FormWindowState.Normal And intStateFrm = 1) Or _
            (WindowState = FormWindowState.Maximized And intStateFrm = 1)) Then
            intStateFrm = 0
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub
#End Region

#Region "FrmPD - ContextMenu"

    ''' <summary>
    ''' The context-menu items below call the same FrmMain handlers as the toolbar buttons, so both
    ''' routes run one code path.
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

    ''' <summary>
    ''' Every item's Enabled and Text are worked out again each time the menu opens, from the
    ''' toolbar state, the current row and the selections in the main combos.
    ''' </summary>
    Private Sub CntMnuPD_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CntMnuPD.Popup

        ' The basic items copy the enabled state of the matching toolbar buttons, so the menu
        ' never offers an action the toolbar has disabled.
        MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled
        MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled
        MnuFindG.Enabled = True

        ' "Add to certificate" needs a current row with a PS_ID, a PD not yet in a certificate
        ' (GetCurPD_SPR_ID = 0), and a role other than AUDIT.
        MnuSPRAdd.Enabled = False
        If intFGridRowCount > 0 Then
            If Not IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "PS_ID"))) Then
                If VELVATIX.REFRESH.GetCurPD_SPR_ID = 0 Then
                    MnuSPRAdd.Enabled = True
                End If
                If [GLOBAL].gUserRole = "AUDIT" Then
                    MnuSPRAdd.Enabled = False
                End If
            End If
        End If

        ' One item serves both directions. For a PD outside any certificate it reads "include" and
        ' is enabled only when a certificate is chosen in the combo and the row's PS_ID equals the
        ' PS chosen in the combo. For a PD already in a certificate it reads "exclude" and is
        ' enabled. The AUDIT role disables it in both cases.
        MnuSPRAddCurRemove.Enabled = False
        MnuSPRAddCurRemove.Text = "Включить ПД в выбранную Справку о ПД"
        If intFGridRowCount > 0 Then
            If Not IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "PS_ID"))) Then
                If VELVATIX.REFRESH.GetCurPD_SPR_ID() = 0 Then
                    ' Example: row PS_ID 17, combo PS 17 and combo certificate 5 enable the item;
                    ' combo PS 18, or combo certificate 0, leaves it disabled.
                    If VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb > 0 And CInt(FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "PS_ID"))) = VELVATIX.REFRESH.GetCurPS_ID_From_Cmb Then
                        MnuSPRAddCurRemove.Enabled = True
                    End If
                Else
                    MnuSPRAddCurRemove.Text = "Исключить ПД из Справки о ПД"
                    MnuSPRAddCurRemove.Enabled = True
                End If
            End If
            If [GLOBAL].gUserRole = "AUDIT" Then
                MnuSPRAddCurRemove.Enabled = False
            End If
        End If

        ' Jumping to the certificate requires the CONFIRM toolbar button to be enabled and the
        ' current PD to belong to a certificate.
        MnuGoSPR.Enabled = False
        If VK.FFrmMain.ToolBarCONFIRM.Enabled AndAlso VELVATIX.REFRESH.GetCurPD_SPR_ID() > 0 Then
            MnuGoSPR.Enabled = True
        End If


        ' View and Print follow one rule: they are enabled only when the current PD belongs to a
        ' certificate.
        MnuView.Enabled = False
        If VELVATIX.REFRESH.GetCurPD_SPR_ID() > 0 Then
            MnuView.Enabled = True
        End If
        MnuPrint.Enabled = MnuView.Enabled

        ' Enabled only for a row whose VID_KONTR_DOG is not null and passes
        ' VK.IsVidDogovorKontract, and for which VK.CheckSPR_CONFIRMForRaspredToOplata, given
        ' KODD, DIRECTION and PR_NOT_CALC, returns non-zero. Because And does not short-circuit,
        ' all three calls run even when the first test fails.
        MnuRPD_Oplata.Enabled = False
        If intFGridRowCount > 0 Then
            If Not IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "VID_KONTR_DOG"))) And _
                VK.IsVidDogovorKontract(FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "VID_KONTR_DOG")).ToString) And _
                VK.CheckSPR_CONFIRMForRaspredToOplata(FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "KODD")).ToString.Trim, _
                                                     FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "DIRECTION")).ToString.Trim, _
                                                     FGrid.Item(FGrid.CurrentRowIndex, TSGrids.GetColNumberByName(FTS, FTSColumnsCount, "PR_NOT_CALC")).ToString.Trim) <> 0 _
              Then
                MnuRPD_Oplata.Enabled = True
            End If
        End If
        ' The "current PS" filter is offered only while the PS combo has text in it.
        MnuFiltr.Enabled = FrmMain.FToolBarFiltr.Enabled
        If FrmMain.FCmbPS.Text.Trim.Length <> 0 Then
            MnuFiltr_CurPS.Enabled = True
        Else
            MnuFiltr_CurPS.Enabled = False
        End If

        ' Colour items are always enabled; the toggle's text names the action a click will take.
        MnuColor.Enabled = True
        If Not Priz_Color Then
            MnuColorOnOff.Text = "Включить"
        Else
            MnuColorOnOff.Text = "Отключить"
        End If
    End Sub

#End Region

#Region "FrmPD - LoadData "
    ''' <summary>
    ''' Reloads the whole list of the current resident and reapplies the active filter. pID is the
    ''' PD_ID that PositionInGrid2 should put the cursor on afterwards. In states other than 0 and 1
    ''' the method does nothing. On any exception it shows a message and returns early, which skips
    ''' the repositioning, the toolbar refresh and the warning check; gConString is still closed by
    ''' Finally.
    ''' </summary>
    Public Shared Sub Load_Grid(ByVal pID As Integer)
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim dv As New DataView


        If intStateFrm = 0 Or intStateFrm = 1 Then


            Try
                ' Every PD of the resident is fetched (PS_ID 0, SPR_ID -1 as sent), and all
                ' narrowing is done afterwards on the client through the DataView.
                da = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_SELECT_BY_ID  " & _
                                                  "@RESIDENT_ID  = " & VELVATIX.REFRESH.GetCurRESIDENT_ID.ToString & _
                                                  ", @PS_ID        = 0 " & _
                                                  ", @SPR_ID       = -1" _
                                                 , gConString)
                ' Timeout of 300 seconds instead of the 30-second default, for large residents.
                da.SelectCommand.CommandTimeout = 300

                ' The table is named "U_PD", the same name SetTSForGrids is given, so the table
                ' style maps onto this table.
                da.Fill(ds, "U_PD")
                ' The shared DataSet is replaced on each successful load; the TYPE relabelling
                ' below edits this same object, so DS_GridPD sees the labels too.
                DS_GridPD = ds

                ' Filtering acts on the default view, so the table and DS_GridPD keep every row
                ' and only the display is narrowed.
                dv = ds.Tables(0).DefaultView


                '==================================Filtr===========================
                Select Case intFiltr
                    Case 0 'Bce ПД
                        dv.RowFilter = ""

                    Case 1 ' Pд по ПС
                        ' Uses the PS chosen in the main combo: with PS 42 the filter becomes
                        ' "PS_ID = 42".
                        dv.RowFilter = "PS_ID = " & VELVATIX.REFRESH.GetCurPS_ID_From_Cmb.ToString

                    Case 10 ' Pд по ПС, не включённые в СПД
                        dv.RowFilter = "SPR_ID is null and PS_ID = " & VELVATIX.REFRESH.GetCurPS_ID_From_Cmb.ToString

                    Case 110 ' все по ПС
                        ' Isnull with a sentinel string is a DataView expression test for "N_PS is
                        ' not null".
                        dv.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' "
                    Case 111 ' по ПС с видом контракта 1
                        ' DataView SUBSTRING is 1-based, so this compares the 20th character of
                        ' N_PS; a non-null N_PS shorter than 20 characters does not match.
                        dv.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '1'"
                    Case 112 ' по ПС с видом контракта 2
                        dv.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '2'"
                    Case 113 ' по ПС с видом контракта 3
                        dv.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '3'"
                    Case 114 ' по ПС с видом контракта 4
                        dv.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '4'"
                    Case 119 ' по ПС с видом контракта 9
                        dv.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '9'"

                    Case 120 ' все без ПС
                        ' Rows with no PS; the variants below also match VID_KONTR_DOG as a
                        ' one-character string.
                        dv.RowFilter = "PS_ID is null"
                    Case 121 ' без ПС( идентифицированные на контракт) с видом контракта 1
                        dv.RowFilter = "PS_ID is null AND VID_KONTR_DOG = '1'"
                    Case 122 ' без ПС( идентифицированные на контракт) с видом контракта 2
                        dv.RowFilter = "PS_ID is null AND VID_KONTR_DOG = '2'"
                    Case 123 ' без ПС( идентифицированные на контракт) с видом контракта 3
                        dv.RowFilter = "PS_ID is null AND VID_KONTR_DOG = '3'"
                    Case 124 ' без ПС( идентифицированные на контракт) с видом контракта 4
                        dv.RowFilter = "PS_ID is null AND VID_KONTR_DOG = '4'"
                    Case 129 ' без ПС( идентифицированные на контракт) с видом контракта 9
                        dv.RowFilter = "PS_ID is null AND VID_KONTR_DOG = '9'"

                    Case 13 'ПД в СПД с флагом Справка готова для передачи в Банк
                        ' Rows that carry any value in FLAG_READY_TO_BANK.
                        dv.RowFilter = "FLAG_READY_TO_BANK is not null"

                    Case 14 ' pr_not_calc is null
                        dv.RowFilter = "PR_NOT_CALC is null"

                    Case 2 'ПД с распределением на Платежи
                        ' Rows with a positive SUMK_RASP; null SUMK_RASP does not match.
                        dv.RowFilter = "SUMK_RASP > 0"

                    Case 3 'ПД в СПД
                        dv.RowFilter = "SPR_ID is not null"

                    Case 4 'ПД по ПС, не включённые в СПД
                        dv.RowFilter = "PS_ID is not null AND SPR_ID is null"

                    Case 5 ' ПД в СПД, не представленные в Банк
                        ' The date is converted to text so the Isnull sentinel can test it; the
                        ' effect is "D_PRED_BANK is null" for rows that have an SPR_ID.
                        dv.RowFilter = "SPR_ID is not null and Isnull(Convert(D_PRED_BANK, 'System.String'),'Null Column') = 'Null Column'"

                    Case 6 'ПД в СПД, переданные в Банк (проекты)
                        ' In a certificate, not yet presented (D_PRED_BANK null), but with an
                        ' unload date.
                        dv.RowFilter = "SPR_ID is not null and D_PRED_BANK is null and D_UNLOAD is not null"

                    Case 7 ' ПД с истекающим контрольным сроком 
                        ' Keeps rows not yet presented whose DAYS_BEFORE_DATE_CHECK lies between 0
                        ' and FrmReportViewer.intWarnDays inclusive, and that have no
                        ' DAYS_AFTER_DATE_CHECK. With intWarnDays 10, rows at 0 and 10 days pass
                        ' and a row at 11 does not.
                        dv.RowFilter = "Isnull(Convert(D_PRED_BANK, 'System.String'),'Null Column') = 'Null Column' AND DAYS_BEFORE_DATE_CHECK >= 0 AND DAYS_BEFORE_DATE_CHECK <= " & FrmReportViewer.intWarnDays.ToString.Trim & " AND DAYS_AFTER_DATE_CHECK is null"

                    Case 8 'ПД с нарушением контрольного срока
                        ' A positive DAYS_AFTER_DATE_CHECK selects rows past their deadline; 0 and
                        ' null do not match.
                        dv.RowFilter = "DAYS_AFTER_DATE_CHECK > 0"

                    Case 9 ' ПД - расш.фильтр
                        ' The extended filter is rebuilt from the FrmFiltrPD fields on every
                        ' reload, and each rebuild may ask about checked values again.
                        DefDVFromFilterPD(dv)
                End Select
                '==================================Filtr==========================

                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                ' The grid is bound to the filtered view, not the table, so the row count and
                ' positions below refer to visible rows.
                FGrid.DataSource = dv

                Dim i As Integer
                Dim dr As DataRow
                Dim str_Type As String

                ' Stored TYPE codes "1" to "4" are turned into "code - label" text in place. Other
                ' values and nulls are left alone. A value already relabelled, such as "2 - ...",
                ' matches no branch, so the loop has no effect a second time.
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    dr = ds.Tables(0).Rows(i)
                    If Not IsDBNull(dr("TYPE")) Then
                        str_Type = dr("TYPE").ToString
                        If str_Type = "1" Then
                            dr("TYPE") = "1 - Экспорт"
                        ElseIf str_Type = "2" Then
                            dr("TYPE") = "2 - Импорт"
                        ElseIf str_Type = "3" Then
                            dr("TYPE") = "3 - Услуги резидента"
                        ElseIf str_Type = "4" Then
                            dr("TYPE") = "4 - Услуги нерезидента"
                        End If
                    End If
                Next

                ' The style is built once; later loads reuse it, which keeps column widths and
                ' order across refreshes and filter changes.
                If FTS Is Nothing Then
                    TSGrids.SetTSForGrids("FrmPD", "U_PD", FTS, FTSColumnsCount, TSGrids.gGridFrmPD, TSGrids.gGridFrmPD_Flag_User)
                End If

                ' Clearing before adding leaves FTS as the only style on the grid.
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)

                ' Count of the filtered view; the status text, double-click and popup rules read
                ' this value.
                intFGridRowCount = dv.Count

                ' Just after rebinding, CurrentRowIndex is usually 0, so a view of 8 rows shows "1
                ' / 8" until PositionInGrid2 moves the cursor.
                FStatusBarPanel1.Text = CType(IIf(intFGridRowCount = 0, "0 / 0", (CStr(FGrid.CurrentRowIndex + 1)).ToString + " / " + intFGridRowCount.ToString), String)


                'Refresh Files --------------------------
                If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmPD".Trim.ToUpper Then
                    ' The files pane is refreshed for the new current row only while it is bound
                    ' to this form.
                    FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID, FrmFiles.strMDIFormForFiles)
                End If

            Catch ex As Exception
                ' The procedure's message is shown to the user, and returning here leaves the grid
                ' as it was after whatever steps already ran.
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_BY_ID: " & vbCrLf & ex.Message.ToString, "Справки о валютных операциях")
                Exit Sub
            Finally
                ' Finally runs even on the early Exit Sub, so the shared connection is closed on
                ' every path through the Try.
                gConString.Close()
            End Try

            ' Looks up pID in the PD_ID column, together with the current RESIDENT_ID, and moves
            ' the cursor there when the record is still visible under the filter.
            VELVATIX.REFRESH.PositionInGrid2("FrmPD", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "PD_ID", pID, "RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID())

            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
            ' Runs the main form's warning check with the fixed code "258_2_4" after each
            ' successful load.
            FrmMain.CheckWarning(0, "258_2_4")
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Set by a column-header click in GridPD_MouseUp; the next Paint restores the saved record and
    ''' column, then clears the flag so the restore happens only once.
    ''' </summary>
    Private FlagForPaint As Boolean = False
    ''' <summary>
    ''' Column index from the header hit test, reapplied to the current cell in Paint.
    ''' </summary>
    Private CurrentColumn As Integer

    ''' <summary>
    ''' Reselects the current row on every repaint. After a header click, which can re-sort the
    ''' grid, it moves back to the PD saved in FrmPDD.ID_Saved and the clicked column.
    ''' </summary>
    Private Sub GridPD_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles GridPD.Paint
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

        If FlagForPaint = True Then
            VELVATIX.REFRESH.PositionInGrid2("FrmPD", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "PD_ID", FrmPDD.ID_Saved, "RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID())
            ' Rebuilding the current cell with the saved column keeps the cursor in the header's
            ' column after the row has been found again.
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If
    End Sub

#Region "FrmPD - Tune Grid "

    ''' <summary>
    ''' Switches to the user's column layout only when it is not already active, then rebuilds FTS
    ''' with the user flag set.
    ''' </summary>
    Private Sub MnuTunGrid_User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        If MnuTunGrid_User.Checked = False Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False

            TSGrids.gGridFrmPD_Flag_User = True
            TSGrids.SetTSForGrids("FrmPD", "U_PD", FTS, FTSColumnsCount, TSGrids.gGridFrmPD, TSGrids.gGridFrmPD_Flag_User)

        End If
    End Sub

    ''' <summary>
    ''' User widths are saved before the switch to the default layout, so turning the user layout
    ''' back on later restores them.
    ''' </summary>
    Private Sub MnuTunGrid_Default_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        If TSGrids.gGridFrmPD_Flag_User = True Then
            TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmPD)
        End If

        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False

        TSGrids.gGridFrmPD_Flag_User = False
        TSGrids.SetTSForGrids("FrmPD", "U_PD", FTS, FTSColumnsCount, TSGrids.gGridFrmPD, TSGrids.gGridFrmPD_Flag_User)
    End Sub

    ''' <summary>
    ''' Widths are saved before the tuning dialog opens. Afterwards the check marks are copied from
    ''' gGridFrmPD_Flag_User, which the dialog may have changed.
    ''' </summary>
    Private Sub MnuTunGrid_Mod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        If TSGrids.gGridFrmPD_Flag_User = True Then
            TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmPD)
        End If

        Dim F As New FrmTSGridsTuning
        F.ShowDialog()
        F.Dispose()

        MnuTunGrid_User.Checked = TSGrids.gGridFrmPD_Flag_User
        MnuTunGrid_Default.Checked = Not TSGrids.gGridFrmPD_Flag_User
    End Sub
#End Region
    ''' <summary>
    ''' Opens a non-modal report viewer and renders the current PD's certificate in mode 0. PrintSPR
    ''' sends mode 1 to the same routine without opening a viewer.
    ''' </summary>
    Public Shared Sub ViewSPR()
        If VELVATIX.REFRESH.GetCurPD_SPR_ID() = 0 Then
            MsgBox("Подтверждающий документ не включён в Справку о ПД", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Просмотр Справки о подтверждающих документах")
        Else
            Dim F As New FrmReportViewer
            F.Text = "Справка о подтверждающих документах"
            F.Show()
            F.Print_SPR_CONFIRM(0, VELVATIX.REFRESH.GetCurPD_SPR_ID, VELVATIX.REFRESH.GetCurPD_PS_ID, VELVATIX.REFRESH.GetCurRESIDENT_ID())
        End If
    End Sub
    ''' <summary>
    ''' Same guard as ViewSPR: a PD outside any certificate gets a warning instead of output.
    ''' </summary>
    Public Shared Sub PrintSPR()
        If VELVATIX.REFRESH.GetCurPD_SPR_ID() = 0 Then
            MsgBox("Подтверждающий документ не включён в Справку о ПД", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Печать Справки о подтверждающих документах")
        Else
            FrmReportViewer.Print_SPR_CONFIRM(1, VELVATIX.REFRESH.GetCurPD_SPR_ID, VELVATIX.REFRESH.GetCurPD_PS_ID, VELVATIX.REFRESH.GetCurRESIDENT_ID())
        End If
    End Sub
    ''' <summary>
    ''' The shared Flag_PD is set before the modal dialog opens, so it is already in place when the
    ''' legend form loads.
    ''' </summary>
    Private Sub MnuColorShowLeg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuColorShowLeg.Click
        Dim frm As New FrmLegenda_SPR_PD

        FrmLegenda_SPR_PD.Flag_PD = True

        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' After the flip, widths are saved (in user mode) and the style is rebuilt, so the colour
    ''' change shows without a data reload.
    ''' </summary>
    Private Sub MnuColorOnOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuColorOnOff.Click
        Priz_Color = Not Priz_Color

        If TSGrids.gGridFrmPD_Flag_User = True Then
            TSGrids.SaveUsersWidthColForGrid(FTS, FTSColumnsCount, TSGrids.gGridFrmPD)
        End If

        TSGrids.SetTSForGrids("FrmPD", "U_PD", FTS, FTSColumnsCount, TSGrids.gGridFrmPD, TSGrids.gGridFrmPD_Flag_User)
    End Sub


    Private Sub MnuView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuView.Click
        ViewSPR()
    End Sub

    Private Sub MnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuPrint.Click
        PrintSPR()
    End Sub

    Private Sub MnuFiltrAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrAll.Click
        SetFiltr_All()
    End Sub
    ''' <summary>
    ''' Drops every filter: code 0, no caption, then a reload that keeps the cursor on the current
    ''' PD when it is found.
    ''' </summary>
    Public Shared Sub SetFiltr_All()
        intFiltr = 0
        FGrid.CaptionVisible = False
        FGrid.CaptionText = ""
        strNameFiltr = ""
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Private Sub MnuFiltrNotBank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrNotBank.Click
        SetFiltr_NotBank()
    End Sub
    ''' <summary>
    ''' Each filter setter follows one pattern: set the code, show the caption with the filter's
    ''' description, then reload, passing the current PD_ID so the cursor stays on the same record
    ''' if it passes the new filter.
    ''' </summary>
    Public Shared Sub SetFiltr_FlagReady()
        intFiltr = 13
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД в СПД с флагом Справка готова для передачи в Банк"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub
    Public Shared Sub SetFiltr_NotBank()
        ' Code 5: in a certificate but with no bank presentation date.
        intFiltr = 5
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД в СПД, не представленные в Банк (отсутствует Дата представления справки в банк)"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub
    Public Shared Sub SetFiltr_CurPS()
        ' Code 1 filters on the PS chosen in the main combo when the reload runs; a later change
        ' in the combo takes effect only on the next reload.
        intFiltr = 1
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по текущему ПС"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub
    Public Shared Sub SetFiltr_CurPSOutSPR()
        ' Code 10: the current combo PS and no SPR_ID.
        intFiltr = 10
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по текущему ПС, не включённые в СПД"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Public Shared Sub SetFiltr_InSPR()
        intFiltr = 3
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД в СПД"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub
    Public Shared Sub SetFiltr_OutSPR()
        intFiltr = 4
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по ПС, не включённые в СПД"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Private Sub MnuFiltrEnh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrEnh.Click
        SetFiltr_Enh()
    End Sub
    ''' <summary>
    ''' Neither intFiltr nor the grid is changed here; any switch to code 9 and the reload are left
    ''' to whatever runs during the dialog. This method only sets the caption, and only if
    ''' blnEnhFiltrOn is True afterwards.
    ''' </summary>
    Public Shared Sub SetFiltr_Enh()
        blnEnhFiltrOn = False
        Dim F As New FrmFiltrPD
        F.ShowDialog()
        If blnEnhFiltrOn = True Then
            FGrid.CaptionVisible = True
            strNameFiltr = " фильтр -> Расширенный фильтр по ПД"
            FGrid.CaptionText = strNameFiltr
        End If
    End Sub

    ''' <summary>
    ''' Builds the extended RowFilter from the shared fields of FrmFiltrPD: bank, document date
    ''' range, checked KODD, VALP, VALK and PS values, and amount ranges. Conditions are joined with
    ''' AND, and each checked list becomes one parenthesised OR group. When nothing is set, the
    ''' filter is "" and every row shows.
    ''' </summary>
    Public Shared Sub DefDVFromFilterPD(ByRef DV As DataView)
        Dim i As Integer
        Dim blnBegin As Boolean = False
        Dim SS As String = ""
        Dim strlb As String = ""

        ' A bank id of 0 or less means no bank condition.
        If FrmFiltrPD.pBANK_ID > 0 Then
            strlb = strlb + " BANK_ID = " + CStr(FrmFiltrPD.pBANK_ID)
        End If

        If FrmFiltrPD.pDDOC_C.Trim.Length > 0 Then
            If strlb.Trim.Length > 0 Then
                strlb = strlb + " AND "
            End If
            ' The date text goes through Common.FormatDateForDataView to get a literal the
            ' DataView expression accepts.
            strlb = strlb + " D_DOC >= " + Common.FormatDateForDataView(FrmFiltrPD.pDDOC_C.Trim)

        End If

        If FrmFiltrPD.pDDOC_PO.Trim.Length > 0 Then
            If strlb.Trim.Length > 0 Then
                strlb = strlb + " AND "
            End If
            strlb = strlb + " D_DOC <= " + Common.FormatDateForDataView(FrmFiltrPD.pDDOC_PO.Trim)
        End If

        '----------------------------------------------  From ListBox KODD---------------------------------
        blnBegin = False

        ' Each checked item is first confirmed by CheckExistValuePD. Example: bank 7 with KODD
        ' "01" and "03" checked gives " BANK_ID = 7 AND  ( KODD = '01' OR KODD = '03')".
        For i = 0 To FrmFiltrPD.pChkLstBoxKODD.Items.Count - 1
            If FrmFiltrPD.pChkLstBoxKODD.GetItemChecked(i) = True Then
                If CheckExistValuePD(FrmFiltrPD.pChkLstBoxKODD.Items(i).ToString.Trim, _
                                               "KODD", _
                                               "Код вида документа") Then
                    If blnBegin = False Then
                        If strlb.Trim.Length > 0 Then
                            strlb = strlb + " AND "
                        End If
                        strlb = strlb + " ( KODD = '" + FrmFiltrPD.pChkLstBoxKODD.Items(i).ToString.Trim + "'"
                        blnBegin = True
                    Else
                        strlb = strlb + " OR KODD = '" + FrmFiltrPD.pChkLstBoxKODD.Items(i).ToString.Trim + "'"
                    End If
                Else
                    ' A value the user chose to drop is unchecked in the dialog's list as well, so
                    ' it stays out of later rebuilds.
                    FrmFiltrPD.pChkLstBoxKODD.SetItemChecked(i, False)
                End If
            End If
        Next

        ' The group is closed only if it was opened, so a list with nothing kept adds no
        ' parentheses.
        If blnBegin Then
            strlb = strlb + ")"
        End If
        '----------------------------------------------  From ListBox VALP ---------------------------------
        blnBegin = False
        For i = 0 To FrmFiltrPD.pChkLstBoxVALP.Items.Count - 1

            If FrmFiltrPD.pChkLstBoxVALP.GetItemChecked(i) = True Then
                ' The currency code is taken as the first three characters of the item text; an
                ' item shorter than three characters makes Substring throw, which ends in
                ' Load_Grid's Catch.
                SS = FrmFiltrPD.pChkLstBoxVALP.Items(i).ToString.Trim.Substring(0, 3)
                If CheckExistValuePD(SS, _
                                               "VALP", _
                                               "Код валюты документа") Then
                    If blnBegin = False Then
                        If strlb.Trim.Length > 0 Then
                            strlb = strlb + " AND "
                        End If
                        strlb = strlb + " ( VALP = '" + SS + "'"
                        blnBegin = True
                    Else
                        strlb = strlb + " OR VALP = '" + SS + "'"
                    End If
                Else
                    FrmFiltrPD.pChkLstBoxVALP.SetItemChecked(i, False)
                End If
            End If
        Next

        If blnBegin Then
            strlb = strlb + ")"
        End If

        '----------------------------------------------  From ListBox VALK ---------------------------------
        blnBegin = False
        For i = 0 To FrmFiltrPD.pChkLstBoxVALK.Items.Count - 1
            If FrmFiltrPD.pChkLstBoxVALK.GetItemChecked(i) = True Then
                ' Same three-character rule for the contract-price currency list.
                SS = FrmFiltrPD.pChkLstBoxVALK.Items(i).ToString.Trim.Substring(0, 3)
                If CheckExistValuePD(SS, _
                                               "VALK", _
                                               "Код валюты цены контракта") Then
                    If blnBegin = False Then
                        If strlb.Trim.Length > 0 Then
                            strlb = strlb + " AND "
                        End If
                        strlb = strlb + " ( VALK = '" + SS + "'"
                        blnBegin = True
                    Else
                        strlb = strlb + " OR VALK = '" + SS + "'"
                    End If
                Else
                    FrmFiltrPD.pChkLstBoxVALK.SetItemChecked(i, False)
                End If
            End If
        Next

        If blnBegin Then
            strlb = strlb + ")"
        End If

        '--------------------
        If FrmFiltrPD.pSUMP_C.Trim.Length > 0 Then
            If strlb.Trim.Length > 0 Then
                strlb = strlb + " and "
            End If
            ' Amounts pass through Common.FormatSumForSQL so the decimal form suits the expression
            ' parser.
            strlb = strlb + " SUMP >= " + Common.FormatSumForSQL(FrmFiltrPD.pSUMP_C.Trim)

        End If

        If FrmFiltrPD.pSUMP_PO.Trim.Length > 0 Then
            If strlb.Trim.Length > 0 Then
                strlb = strlb + " and "
            End If
            strlb = strlb + " SUMP <= " + Common.FormatSumForSQL(FrmFiltrPD.pSUMP_PO.Trim)
        End If

        If FrmFiltrPD.pSUMK_C.Trim.Length > 0 Then
            If strlb.Trim.Length > 0 Then
                strlb = strlb + " and "
            End If
            strlb = strlb + " SUMK >= " + Common.FormatSumForSQL(FrmFiltrPD.pSUMK_C.Trim)

        End If

        If FrmFiltrPD.pSUMK_PO.Trim.Length > 0 Then
            If strlb.Trim.Length > 0 Then
                strlb = strlb + " and "
            End If
            strlb = strlb + " SUMK <= " + Common.FormatSumForSQL(FrmFiltrPD.pSUMK_PO.Trim)
        End If

        '----------------------------------------------  From ListBox PS-----------------------------
        blnBegin = False

        ' PS items are checked with trimmed comparison in CheckExistValuePD, while the text placed
        ' in the filter literal is the item text as it stands.
        For i = 0 To FrmFiltrPD.pChkLstBoxPS.Items.Count - 1

            If FrmFiltrPD.pChkLstBoxPS.GetItemChecked(i) = True Then
                If CheckExistValuePD(FrmFiltrPD.pChkLstBoxPS.Items(i).ToString, _
                                               "N_PS", _
                                               "Номер ПС") Then
                    If blnBegin = False Then
                        If strlb.Trim.Length > 0 Then
                            strlb = strlb + " and "
                        End If
                        strlb = strlb + " ( N_PS = '" + FrmFiltrPD.pChkLstBoxPS.Items(i).ToString + "'"
                        blnBegin = True
                    Else
                        strlb = strlb + "  or   N_PS = '" + FrmFiltrPD.pChkLstBoxPS.Items(i).ToString + "'"
                    End If
                Else
                    FrmFiltrPD.pChkLstBoxPS.SetItemChecked(i, False)
                End If
            End If
        Next

        If blnBegin Then
            strlb = strlb + ")"
        End If

        ' The finished expression replaces any earlier RowFilter on the view.
        DV.RowFilter = strlb
    End Sub



    ''' <summary>
    ''' Returns True when some non-null value in the column, trimmed, equals strValue trimmed, and
    ''' then asks nothing. Otherwise the user is asked whether to drop the condition: OK returns
    ''' False (drop) and Cancel, the default button, returns True, which keeps a condition that no
    ''' row satisfies. With no tables loaded it returns False without asking.
    ''' </summary>
    Public Shared Function CheckExistValuePD(ByVal strValue As String, ByVal strNameColumn As String, ByVal strNameColumnRus As String) As Boolean
        Dim i As Integer
        Dim intUD As Integer
        Dim s As String = ""
        CheckExistValuePD = False
        If Not (IsNothing(DS_GridPD) Or DS_GridPD.Tables.Count <= 0) Then
            For i = 0 To DS_GridPD.Tables(0).Rows.Count - 1
                ' Nulls are skipped, so a value matching only null cells counts as absent.
                If Not IsDBNull(DS_GridPD.Tables(0).Rows(i).Item(strNameColumn)) Then
                    If DS_GridPD.Tables(0).Rows(i).Item(strNameColumn).ToString.Trim = strValue.Trim Then
                        CheckExistValuePD = True
                        Exit For
                    End If
                End If
            Next
            ' The message names the column (in the form's own wording) and the value that matched
            ' no row.
            If CheckExistValuePD = False Then
                intUD = MsgBox("В расширенном фильтре по ПД задано условие отбора информации:" & vbCrLf & _
                                strNameColumnRus & " равен " & """" & strValue & """" & vbCrLf & vbCrLf & s & _
                                " нет ПД, удовлетворяющих данному" & vbCrLf & _
                                "условию отбора информации." & vbCrLf & vbCrLf & _
                                "Исключить данное условие отбора информации из расширенного фильтра ?" _
                                , MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Проверка допустимости указанных условий отбора информации")
                If intUD = vbOK Then
                    CheckExistValuePD = False
                Else
                    CheckExistValuePD = True
                End If
            End If

        End If
    End Function

#Region "Find Global "
    ''' <summary>
    ''' Opens the global search dialog modally; any effect on this grid comes from that dialog.
    ''' </summary>
    Public Shared Sub FindG()
        Dim F As New FrmFindConfirm

        F.ShowDialog()

    End Sub

    Private Sub MnuFindG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFindG.Click
        FindG()
    End Sub
#End Region

    Private Sub MnuFiltrRaspredOplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrRaspredOplata.Click
        SetFiltr_RaspredOplata()
    End Sub

    ''' <summary>
    ''' Code 14: rows whose PR_NOT_CALC is null.
    ''' </summary>
    Public Shared Sub SetFiltr_NotCalc()
        intFiltr = 14
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД, отображаемые в ВБК (без признака Не учитывать в расчёте сальдо, оборотов и не показывать в ВБК)"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Public Shared Sub SetFiltr_RaspredOplata()
        ' Code 2: rows whose SUMK_RASP is above zero.
        intFiltr = 2
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД с распределением на Платежи"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Private Sub MnuRPD_Oplata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuRPD_Oplata.Click
        RunRaspredPDToOplata()
    End Sub
    ''' <summary>
    ''' The resident and PD ids are written to shared fields of the allocation dialog before
    ''' ShowDialog, so they are already set when it opens.
    ''' </summary>
    Public Shared Sub RunRaspredPDToOplata()
        Dim frm As New FrmRaspSPR_CONFIRMOplata

        FrmRaspSPR_CONFIRMOplata.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
        FrmRaspSPR_CONFIRMOplata.PD_ID_Saved = VELVATIX.REFRESH.GetCurPD_ID()


        frm.ShowDialog()
    End Sub

    Private Sub MnuFiltrWarn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrWarn.Click
        SetFiltr_Warn()
    End Sub
    Private Sub MnuFiltrViol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrViol.Click
        SetFiltr_Viol()
    End Sub
    Public Shared Sub SetFiltr_Warn()
        ' Code 7 uses FrmReportViewer.intWarnDays as its day window when the reload runs.
        intFiltr = 7
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД с истекающим контрольным сроком"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub
    Public Shared Sub SetFiltr_Viol()
        intFiltr = 8
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД с нарушением контрольного срока представления в Банк"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Private Sub MnuFiltrUnload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrUnload.Click
        SetFiltr_Unload()
    End Sub
    Public Shared Sub SetFiltr_Unload()
        ' Code 6: presentation date null with an unload date set.
        intFiltr = 6
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД в СПД, переданные в Банк (проекты)"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub
    ''' <summary>
    ''' Only a click on a column header arms the Paint-time restore. It saves the current PD_ID in
    ''' FrmPDD.ID_Saved and the clicked column, so the record can be found again after the grid
    ''' re-sorts.
    ''' </summary>
    Private Sub GridPD_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridPD.MouseUp
        Dim ghti As DataGrid.HitTestInfo = FGrid.HitTest(e.X, e.Y)
        If ghti.Type = DataGrid.HitTestType.ColumnHeader Then
            FlagForPaint = True
            FrmPDD.ID_Saved = VELVATIX.REFRESH.GetCurPD_ID()
            CurrentColumn = ghti.Column
        End If
    End Sub

    Private Sub MnuFiltrOutSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrOutSPR.Click
        SetFiltr_OutSPR()
    End Sub

    Private Sub MnuFiltr_CurPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltr_CurPS.Click
        SetFiltr_CurPS()
    End Sub

    Private Sub MnuFiltrInSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrInSPR.Click
        SetFiltr_InSPR()
    End Sub

    Private Sub MnuGoSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuGoSPR.Click
        If VELVATIX.REFRESH.GetCurPD_SPR_ID() = 0 Then
            MsgBox("Подтверждающий документ не включён в Справку о ПД", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "Печать Справки о подтверждающих документах")
        Else
            GoSPR(VELVATIX.REFRESH.GetCurPD_PS_ID, VELVATIX.REFRESH.GetCurPD_SPR_ID, VELVATIX.REFRESH.GetCurPD_ID)
        End If
    End Sub
    ''' <summary>
    ''' Brings the certificate form forward as an MDI child and returns it to normal size
    ''' (WindowState 0) if its state is not 0. It then selects the PS in the main combo, clears that
    ''' form's filter so the target row can show, selects the certificate in its combo, and finally
    ''' puts its grid cursor on the PD, in that order.
    ''' </summary>
    Private Sub GoSPR(ByVal pPS_ID As Integer, ByVal pSPR_ID As Integer, ByVal pPD_ID As Integer)
        FrmMain.FFrmSPR_CONFIRM.MdiParent = FrmMain.Fmain
        FrmMain.FFrmSPR_CONFIRM.Show()
        FrmMain.FFrmSPR_CONFIRM.Activate()

        If FrmSPR_CONFIRM.intStateFrm <> 0 Then
            FrmMain.FFrmSPR_CONFIRM.WindowState = 0
        End If

        'Position in ComboBox PS
        FrmMain.Position_InCmbPS(pPS_ID)

        If FrmSPR_CONFIRM.intFiltr <> 0 Then
            ' SetFiltr_All on the other form is called only when that form has a filter set, which
            ' avoids an extra reload.
            FrmSPR_CONFIRM.SetFiltr_All()
        End If

        'Position in ComboBox SPR_CONFIRM
        VELVATIX.REFRESH.PositionInCmb("FrmSPR_CONFIRM", FrmSPR_CONFIRM.intStateFrm, FrmSPR_CONFIRM.FCombobox, FrmSPR_CONFIRM.FCombobox_ID, pSPR_ID)

        'Position in GridSPR_CONFIRM
        VELVATIX.REFRESH.PositionInGrid2("FrmSPR_CONFIRM", FrmSPR_CONFIRM.intStateFrm, FrmSPR_CONFIRM.FGrid, FrmSPR_CONFIRM.intFGridRowCount, FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, "PD_ID", pPD_ID, "RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID())
    End Sub

    ''' <summary>
    ''' The action follows the PD's current membership: a PD already in a certificate is removed;
    ''' otherwise it is added to the certificate chosen in the combo, with an empty D_PRED, which
    ''' means an existing certificate.
    ''' </summary>
    Private Sub MnuSPRAddCurRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSPRAddCurRemove.Click
        If VELVATIX.REFRESH.GetCurPD_SPR_ID > 0 Then
            PDRemoveFromSPR(VELVATIX.REFRESH.GetCurRESIDENT_ID(), VELVATIX.REFRESH.GetCurPD_ID())
        Else
            PDAddToSPR(VELVATIX.REFRESH.GetCurRESIDENT_ID(), VELVATIX.REFRESH.GetCurPD_ID(), VELVATIX.REFRESH.GetCurPS_ID_From_Cmb, VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb, "")
        End If
    End Sub

    ''' <summary>
    ''' Adds a PD to a certificate through U_SPR_CONFIRM_ADD after a confirmation whose default
    ''' button is Cancel. An empty pD_PRED means an existing certificate and is sent as NULL; any
    ''' other text means a new one, and only the wording changes here. The first result row's RC
    ''' decides the outcome: 0 is success, the listed codes show their message, and any other code
    ''' is reported as unhandled.
    ''' </summary>
    Public Shared Sub PDAddToSPR(ByVal pRESIDENT_ID As Integer, ByVal pPD_ID As Integer, ByVal pPS_ID As Integer, ByVal pSPR_ID As Integer, ByVal pD_PRED As String)
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer
        Dim intUD As Integer
        Dim s As String = "Вкючение ПД в выбранную Справку о ПД"
        Dim s1 As String = "Вы действительно хотите включить Подтверждающий документ в выбранную Справку о ПД ?"

        If pD_PRED.Trim.Length > 0 Then
            s = "Вкючение ПД в новую Справку о ПД"
            s1 = "Вы действительно хотите включить Подтверждающий документ в новую Справку о ПД ?"
        End If

        ' All four ids must be non-zero to get the question. A zero PS gets its own message; any
        ' other zero id gets the generic one, and nothing is sent to the server.
        If pRESIDENT_ID <> 0 And pPD_ID <> 0 And pPS_ID <> 0 And pSPR_ID <> 0 Then
            intUD = MsgBox(s1, MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, s)
        ElseIf pPS_ID = 0 Then
            Common.MsgError("Ошибка при вкючении ПД в выбранную Справку о ПД: не указан Паспорт сделки (неверный набор идентификаторов).", "Сообщение об ошибке")
            Exit Sub

        Else
            Common.MsgError("Ошибка при вкючении ПД в выбранную Справку о ПД: неверный набор идентификаторов.", "Сообщение для программиста")
            Exit Sub
        End If

        If intUD = vbOK Then
            Try

                da = New SqlClient.SqlDataAdapter(CType("EXECUTE U_SPR_CONFIRM_ADD  " & _
                                                        "@RESIDENT_ID  = " & pRESIDENT_ID.ToString & _
                                                        ", @PD_ID        = " & pPD_ID.ToString & _
                                                        ", @PS_ID        = " & pPS_ID.ToString & _
                                                        ", @SPR_ID       = " & pSPR_ID.ToString & _
                                                        ", @D_PRED       = " & IIf(pD_PRED.Trim.Length = 0, "NULL", pD_PRED) & _
                                                        ",  @USER_ID      = @pUSER_ID, @RC           = 0" _
                                                                    , String), gConString)
                ' The user name is sent as a parameter, with Nothing replaced by an empty string.
                da.SelectCommand.Parameters.AddWithValue("@pUSER_ID", If(gAppUserName, ""))
                da.Fill(ds)

                ' If the procedure returns no row, reading RC throws and the Catch reports a
                ' procedure error instead.
                RC = Convert.ToInt32(ds.Tables(0).Rows(0)("RC"))
                Select Case RC
                    Case 10
                        Common.MsgError("Ошибка при при включении Подтверждающего документа в Справку о ПД.", s)
                        Exit Sub
                    Case 15
                        Common.MsgError("ПД не найден в базе данных.", s)
                        Exit Sub
                    Case 16
                        Common.MsgError("ПД без ПС не может быть включён в Справку о ПД.", s)
                        Exit Sub

                    Case 20
                        Common.MsgError("Разные ПС в ПД и в Справке о ПД: включение ПД в данную Справку о ПД невозможно.", s)
                        Exit Sub

                    Case 30
                        Common.MsgError("Справка о ПД с указанным номером уже существует в базе данных: укажите другой номер справки.", s)
                        Exit Sub
                    Case 31
                        Common.MsgError("ПД с идентификацией по 258-П не может быть включён в СПД с датой, равной или превышающей дату вступления в силу 138-И.", s)
                        Exit Sub
                    Case 40
                        Common.MsgError("Дата ПД превышает дату Справки о ПД: включение ПД в данную Справку о ПД невозможно.", s)
                        Exit Sub
                    Case 41
                        Common.MsgError("ПД с идентификацией по 258-П не может быть включён в СПД, оформленную по 138-И.", s)
                        Exit Sub

                    Case 42
                        Common.MsgError("ПД с идентификацией по 138-И не может быть включён в СПД, офорлменную по 258-П.", s)
                        Exit Sub
                    Case 43
                        Common.MsgError("ПД без признака корректировки записи не может быть включён в корректирующую СПД, оформленную по 138-И.", s)
                        Exit Sub

                    Case 44
                        Common.MsgError("ПД с признаком корректировки записи не может быть включён в СПД, оформленную по 138-И без признака корректировки.", s)
                        Exit Sub
                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", s)
                        Exit Sub

                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, s)

                        ' Tells FrmPD_Q that the add went through; then this grid is reloaded with
                        ' the cursor kept on the added PD.
                        FrmPD_Q.Flag_OK = True
                        Load_Grid(pPD_ID)

                        ' For an existing certificate, the certificate form is refreshed only when
                        ' its combo shows the same PS and either no certificate or this one.
                        ' Example: combo PS 17 with certificate 5, adding to 5, refreshes; with
                        ' certificate 6 chosen it does not.
                        If pD_PRED.Trim.Length = 0 Then
                            If VELVATIX.REFRESH.GetCurPS_ID_From_Cmb = pPS_ID And (VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb = 0 Or VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb = pSPR_ID) Then
                                FrmSPR_CONFIRM.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb)
                                VELVATIX.REFRESH.PositionInGrid2("FrmSPR_CONFIRM", FrmSPR_CONFIRM.intStateFrm, FrmSPR_CONFIRM.FGrid, FrmSPR_CONFIRM.intFGridRowCount, FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, "PD_ID", pPD_ID, "RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID())
                            End If
                        Else
                            ' For a new certificate, the combo is reloaded with pSPR_ID selected,
                            ' but only when the combo's PS matches.
                            If VELVATIX.REFRESH.GetCurPS_ID_From_Cmb = pPS_ID Then
                                FrmSPR_CONFIRM.Load_Cmb(pSPR_ID)
                                VELVATIX.REFRESH.PositionInGrid2("FrmSPR_CONFIRM", FrmSPR_CONFIRM.intStateFrm, FrmSPR_CONFIRM.FGrid, FrmSPR_CONFIRM.intFGridRowCount, FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FTSColumnsCount, "PD_ID", pPD_ID, "RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID())
                            End If
                        End If
                        Exit Sub

                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_SPR_CONFIRM_ADD: " & RC.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_ADD: " & vbCrLf & ex.Message.ToString, s)
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Removes one PD from its certificate through U_SPR_CONFIRM_REMOVE after a confirmation that
    ''' defaults to Cancel; zero ids stop with a message before any call. On RC 0 both this grid and
    ''' the certificate combo are reloaded.
    ''' </summary>
    Public Shared Sub PDRemoveFromSPR(ByVal pRESIDENT_ID As Integer, ByVal pPD_ID As Integer)
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer
        Dim intUD As Integer
        Dim s As String = "Искючение ПД из Справки о ПД"

        If pRESIDENT_ID <> 0 And pPD_ID <> 0 Then
            intUD = MsgBox("Вы действительно хотите исключить Подтверждающий документ из Справки о ПД ?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, s)
        Else
            Common.MsgError("Ошибка при искючении ПД из Справки о ПД: неверный набор идентификаторов.", "Сообщение для программиста")
            Exit Sub
        End If

        If intUD = vbOK Then
            Try

                da = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_REMOVE  " & _
                                                  "@RESIDENT_ID  = " & _
                                                  pRESIDENT_ID.ToString & _
                                                  ", @PD_ID        = " & _
                                                  pPD_ID.ToString & _
                                                  ", @USER_ID      = @pUSER_ID" & _
                                                  ", @RC           = 0" _
                                                 , gConString)
                da.SelectCommand.Parameters.AddWithValue("@pUSER_ID", If(gAppUserName, ""))
                da.Fill(ds)

                RC = Convert.ToInt32(ds.Tables(0).Rows(0)("RC"))
                Select Case RC
                    Case 10
                        Common.MsgError("Ошибка при исключении Подтверждающего документа из Справки о ПД.", s)
                        Exit Sub
                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", s)
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, s)

                        ' This grid is reloaded on the removed PD, and the certificate combo keeps
                        ' its current selection.
                        Load_Grid(pPD_ID)
                        FrmSPR_CONFIRM.Load_Cmb(VELVATIX.REFRESH.GetCurSPR_CONFIRM_ID_From_Cmb)

                        Exit Sub
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_SPR_CONFIRM_REMOVE: " & RC.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_REMOVE: " & vbCrLf & ex.Message.ToString, s)
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Removes every PD from one certificate through U_SPR_CONFIRM_REMOVE_ALL; all three ids must
    ''' be non-zero. On RC 0 the grid keeps the current PD, and the certificate combo is reloaded
    ''' with 0 passed for the selection.
    ''' </summary>
    Public Shared Sub PDRemoveALLFromSPR(ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer, ByVal pSPR_ID As Integer)
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer
        Dim intUD As Integer
        Dim s As String = "Искючение всех ПД из Справки о ПД"

        If pRESIDENT_ID <> 0 And pPS_ID <> 0 And pSPR_ID <> 0 Then
            intUD = MsgBox("Вы действительно хотите исключить все Подтверждающие документы из Справки о ПД ?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, s)
        Else
            Common.MsgError("Ошибка при искючении всех ПД из Справки о ПД: неверный набор идентификаторов.", "Сообщение для программиста")
            Exit Sub
        End If

        If intUD = vbOK Then
            Try

                da = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_REMOVE_ALL  " & _
                                                  "@RESIDENT_ID  = " & _
                                                  pRESIDENT_ID.ToString & _
                                                  ", @PS_ID        = " & _
                                                  pPS_ID.ToString & _
                                                  ", @SPR_ID       = " & _
                                                  pSPR_ID.ToString & _
                                                  ", @USER_ID      = @pUSER_ID" & _
                                                  ", @RC           = 0" _
                                                 , gConString)
                da.SelectCommand.Parameters.AddWithValue("@pUSER_ID", If(gAppUserName, ""))
                da.Fill(ds)

                ' As in the single-item methods, RC comes from the first row of the first result
                ' table.
                RC = Convert.ToInt32(ds.Tables(0).Rows(0)("RC"))
                Select Case RC
                    Case 10
                        Common.MsgError("Ошибка при исключении всех Подтверждающих документов из Справки о ПД.", s)
                        Exit Sub
                    Case 100
                        Common.MsgError("Ошибка при регистрации события.", s)
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.OKOnly + MsgBoxStyle.Information, s)

                        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID)
                        FrmSPR_CONFIRM.Load_Cmb(0)

                        Exit Sub
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_SPR_CONFIRM_REMOVE_ALL: " & RC.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_REMOVE_ALL: " & vbCrLf & ex.Message.ToString, s)
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The resident and PD ids are written to FrmPD_Q's shared fields before the modal dialog
    ''' opens; FrmPD_Q later reports success through Flag_OK, which PDAddToSPR sets.
    ''' </summary>
    Private Sub MnuSPRAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSPRAdd.Click
        Dim frm As New FrmPD_Q

        FrmPD_Q.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
        FrmPD_Q.ID_Saved = VELVATIX.REFRESH.GetCurPD_ID

        frm.ShowDialog()
    End Sub

    Private Sub MnuFiltr_CurPSOutSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltr_CurPSOutSPR.Click
        SetFiltr_CurPSOutSPR()
    End Sub

    Private Sub MnFiltrPS_Contract_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_1.Click
        ' Each contract-kind item below calls a setter that chooses one fixed RowFilter code and
        ' reloads.
        SetFiltrPS_Contract_1()
    End Sub
    Public Shared Sub SetFiltrPS_Contract_All()
        ' Code 110: rows with any non-null N_PS; 111 to 119 also test the 20th character of N_PS.
        intFiltr = 110
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по ПС"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub
    Public Shared Sub SetFiltrPS_Contract_1()
        intFiltr = 111
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по ПС с кодом вида контракта 1"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Private Sub MnFiltrPS_Contract_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_2.Click
        SetFiltrPS_Contract_2()
    End Sub
    Public Shared Sub SetFiltrPS_Contract_2()
        intFiltr = 112
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по ПС с кодом вида контракта 2"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Private Sub MnFiltrPS_Contract_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_3.Click
        SetFiltrPS_Contract_3()
    End Sub
    Public Shared Sub SetFiltrPS_Contract_3()
        intFiltr = 113
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по ПС с кодом вида контракта 3"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Private Sub MnFiltrPS_Contract_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_4.Click
        SetFiltrPS_Contract_4()
    End Sub
    Public Shared Sub SetFiltrPS_Contract_4()
        intFiltr = 114
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по ПС с кодом вида контракта 4"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub
    Private Sub MnFiltrPS_Contract_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_9.Click
        SetFiltrPS_Contract_9()
    End Sub
    Public Shared Sub SetFiltrPS_Contract_9()
        intFiltr = 119
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД по ПС с кодом вида контракта 9"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    ''' <summary>
    ''' Attaches the context menu to the grid only on a right-click while this form is the last
    ''' active MDI form; a click on an inactive form activates it instead, so the first right-click
    ''' there shows no menu.
    ''' </summary>
    Private Sub GridPD_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridPD.MouseDown
        If UCase(strLastMDIForm.Trim) = UCase(Trim(Me.Tag)) Then
            If e.Button = MouseButtons.Right Then
                FGrid.ContextMenu = CntMnuPD

            End If
        Else
            Me.Activate()
        End If
    End Sub

    Private Sub MnFiltrPS_Contract_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_All.Click
        SetFiltrPS_Contract_All()
    End Sub

    Private Sub MnFiltrBezPS_Contract_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrBezPS_Contract_All.Click
        SetFiltrBezPS_Contract_All()
    End Sub
    Public Shared Sub SetFiltrBezPS_Contract_All()
        ' Code 120: rows with no PS_ID; codes 121 to 129 also require the given VID_KONTR_DOG.
        intFiltr = 120
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД без ПС (идентифицированные на контракт)"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Private Sub MnFiltrBezPS_Contract_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrBezPS_Contract_1.Click
        SetFiltrBezPS_Contract_1()
    End Sub
    Public Shared Sub SetFiltrBezPS_Contract_1()
        intFiltr = 121
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД без ПС (идентифицированные на контракт) с кодом вида контракта 1"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Private Sub MnFiltrBezPS_Contract_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrBezPS_Contract_2.Click
        SetFiltrBezPS_Contract_2()
    End Sub
    Public Shared Sub SetFiltrBezPS_Contract_2()
        intFiltr = 122
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД без ПС (идентифицированные на контракт) с кодом вида контракта 2"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Private Sub MnFiltrBezPS_Contract_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrBezPS_Contract_3.Click
        SetFiltrBezPS_Contract_3()
    End Sub
    Public Shared Sub SetFiltrBezPS_Contract_3()
        intFiltr = 123
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД без ПС (идентифицированные на контракт) с кодом вида контракта 3"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Private Sub MnFiltrBezPS_Contract_4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrBezPS_Contract_4.Click
        SetFiltrBezPS_Contract_4()
    End Sub
    Public Shared Sub SetFiltrBezPS_Contract_4()
        intFiltr = 124
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД без ПС (идентифицированные на контракт) с кодом вида контракта 4"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub
    Private Sub MnFiltrBezPS_Contract_9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnFiltrBezPS_Contract_9.Click
        SetFiltrBezPS_Contract_9()
    End Sub
    Public Shared Sub SetFiltrBezPS_Contract_9()
        intFiltr = 129
        FGrid.CaptionVisible = True
        strNameFiltr = " фильтр -> ПД без ПС (идентифицированные на контракт) с кодом вида контракта 9"
        FGrid.CaptionText = strNameFiltr
        Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
    End Sub

    Private Sub MnuFiltrFlagReady_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrFlagReady.Click
        SetFiltr_FlagReady()
    End Sub
    Private Sub MnuFiltrNotCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFiltrNotCalc.Click
        SetFiltr_NotCalc()
    End Sub

End Class
End Namespace
