' Shows the current resident's payments in a DataGrid and runs the actions offered on them.
' Load_Grid fills a DataSet from the U_OPLATA_SELECT procedure and applies the row filter chosen
' by intFiltr. That filter is set by the SetFiltr methods or built by DefDVFromFilterOplata from
' FrmFilterOplata's choices. Load_Grid then reattaches the shared table style, updates the status
' bar, repositions the grid and reloads the totals form. Grid, style, data and filter live in
' Shared fields captured in the Load handler, so the Shared methods called from other forms need
' that handler to have run first. intStateFrm moves among 0, 1, 3 and 4 through the Load, Closing,
' Activated and Resize handlers, and Load_Grid does nothing unless it is 0 or 1.
Namespace VELVATIX
Public Class FrmOplata
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Only runs the designer setup; the grid and status bar are copied into the Shared fields
    ''' later, in the Load handler, not here.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Shared handle to this form's grid, set in the Load handler; every Shared method below reads
    ''' it, so calling them before the form has loaded meets Nothing.
    ''' </summary>
    Public Shared FGrid As DataGrid
    ''' <summary>
    ''' Table style built once by SetTSForGrids in Load_Grid and rebuilt by the column-tuning menu
    ''' handlers; FTSColumnsCount is filled alongside it, and both go to GetColNumberByName to turn
    ''' a column name into an index.
    ''' </summary>
    Public Shared FTS As DataGridTableStyle
    Public Shared FTSColumnsCount As Integer
    Public Shared FStatusBarPanel1 As StatusBarPanel
    ''' <summary>
    ''' Holds the last unfiltered result of U_OPLATA_SELECT; CheckExistValue scans its first table,
    ''' so it covers all fetched rows of the resident, not only the rows the view shows.
    ''' </summary>
    Public Shared DS_GridOPLATA As New DataSet
    ''' <summary>
    ''' Filter code read by Load_Grid's Select Case: 0 all rows, 1 current PS, 2 with N_PS, 3
    ''' without N_PS, 4 and 6 positive distribution sums, 5 extended filter, 7 to 86 tests on one
    ''' character of N_PS.
    ''' </summary>
    Public Shared intFiltr As Integer = 0
    ''' <summary>
    ''' Cleared by SetFiltr_Enh before the filter dialog opens; only a true value after the dialog
    ''' closes makes SetFiltr_Enh show the extended-filter caption.
    ''' </summary>
    Public Shared blnEnhFiltrOn As Boolean = False
    ''' <summary>
    ''' Starts at -1, so Load_Grid ignores calls until the Load handler sets 0; Closing, Activated
    ''' and Resize then move it among 0, 1, 3 and 4.
    ''' </summary>
    Public Shared intStateFrm As Integer = -1
    ''' <summary>
    ''' Count of rows after filtering, not of the fetched table; the popup, the double-click and the
    ''' status text use it to tell an empty view from a filled one.
    ''' </summary>
    Public Shared intFGridRowCount As Integer = 0
    ''' <summary>
    ''' Toggled by the colour menu item; the popup reads it to label that item.
    ''' </summary>
    Public Shared Priz_Color As Boolean = True
    ''' <summary>
    ''' Set by a click in a column header so that the next Paint can put the cursor back on the
    ''' remembered payment and column; Paint clears it again.
    ''' </summary>
    Private FlagForPaint As Boolean = False
    Private CurrentColumn As Integer

    Private Sub FrmOplata_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Closing from state 0 gives 3 and from any other state gives 4; Activated maps 3 back to
        ' 0 and 4 back to 1, each with a reload, so a window closed while minimised (state 1)
        ' comes back in state 1.
        If intStateFrm = 0 Then
            intStateFrm = 3
        Else
            intStateFrm = 4
        End If

        ' The totals form is marked 3 only if it was 0, but it is hidden either way.
        If FrmOplataItogi.intStateFrm = 0 Then
            FrmOplataItogi.intStateFrm = 3
        End If
        FrmMain.FFrmOplataItogi.Hide()

        VELVATIX.REFRESH.RedirectMDIForm("FrmOplata")

        ' Cancelling and hiding keeps the instance and its Shared grid references alive, so Load
        ' does not run again on reopening and Activated does the reload instead.
        e.Cancel = True
        Hide()

        VELVATIX.REFRESH.DefEnabledToolBarGeneral()

        ' If the files form is bound to a form other than the one recorded in strLastMDIForm, its
        ' list is reloaded for that recorded form.
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper <> [GLOBAL].strLastMDIForm.Trim.ToUpper Then
            'Загружаем инфо о файлах для конкретного выбранного документа для просмотра и отбора
            FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID(), [GLOBAL].strLastMDIForm)
        End If

    End Sub

    Private Sub FrmOplata_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' State 0 must be set before Load_Grid, which skips every state other than 0 and 1; the
        ' Shared grid and status bar fields are captured here for the same reason.
        intStateFrm = 0
        FGrid = Me.GridOplata
        FStatusBarPanel1 = Me.StatusBarPanel1
        ' 0 is passed as the payment to position on, since none has been chosen yet.
        Call Load_Grid(0)
    End Sub

    Private Sub FrmOplata_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' The Tag recorded here is what MouseDown compares against to decide whether a click only
        ' activates the form.
        [GLOBAL].strLastMDIForm = Me.Tag

        ' Only a reactivation after Closing reloads the data; other activations just refresh
        ' toolbar enabling.
        If intStateFrm = 3 Then
            intStateFrm = 0
            Call Load_Grid(0)
        ElseIf intStateFrm = 4 Then
            intStateFrm = 1
            Call Load_Grid(0)
        Else
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If

        If FrmFiles.strMDIFormForFiles.Trim.ToUpper <> [GLOBAL].strLastMDIForm.Trim.ToUpper Then
            'Загружаем инфо о файлах для конкретного выбранного документа для просмотра и отбора
            FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID(), [GLOBAL].strLastMDIForm)
        End If

    End Sub

    Private Sub GridOplata_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridOplata.CurrentCellChanged
        ' Keeps the whole current row highlighted; CurrentRowIndex is -1 when there is no current
        ' row, and Select is then skipped.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        ' Shows the 1-based position over the filtered count: the third row of 10 has
        ' CurrentRowIndex 2 and gives "3 / 10". IIf evaluates both branches, so the position text
        ' is built even when the count is 0.
        FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString + " / " + intFGridRowCount.ToString)

        ' The comparison is with "FrmOplata" upper-cased, so the files list follows the cursor
        ' only while the files form is bound to this form.
        If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmOplata".Trim.ToUpper Then
            'Загружаем инфо о файлах для конкретного выбранного документа для просмотра и отбора
            FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID, FrmFiles.strMDIFormForFiles)
        End If

    End Sub

    Private Sub GridOplata_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridOplata.DoubleClick
        ' Guard so that a double click on an empty view does not start editing.
        If intFGridRowCount > 0 Then
            FrmMain.ButtonEditClick()
        End If
    End Sub

    Private Sub FrmOplata_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.StatusBarPanel1.Width = Me.Width
        ' Minimising sets state 1 and hides the totals form, recording in its state whether it was
        ' 0 (now 3) or 1 (now 4).
        If Me.WindowState = FormWindowState.Minimized Then
            intStateFrm = 1
            If FrmOplataItogi.intStateFrm = 0 Or FrmOplataItogi.intStateFrm = 1 Then
                FrmMain.FFrmOplataItogi.Hide()
                If FrmOplataItogi.intStateFrm = 0 Then
                    FrmOplataItogi.intStateFrm = 3
                ElseIf FrmOplataItogi.intStateFrm = 1 Then
                    FrmOplataItogi.intStateFrm = 4
                End If
            End If
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If

        ' And binds tighter than Or, so this reads as normal-or-maximised while in state 1;
        ' restoring a minimised window thus returns state to 0 without a reload.
        If Me.WindowState = FormWindowState.Normal And intStateFrm = 1 Or Me.WindowState = FormWindowState.Maximized And intStateFrm = 1 Then
            intStateFrm = 0
            VELVATIX.REFRESH.DefEnabledToolBarGeneral()
        End If
    End Sub

    Private Sub CntMnuOplata_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuOplata.Popup

        ' Add, edit and delete follow FrmMain's toolbar buttons, so the menu offers only what the
        ' toolbar allows.
        Me.MnuAdd.Enabled = FrmMain.FToolBarAdd.Enabled
        Me.MnuEdit.Enabled = FrmMain.FToolBarEdit.Enabled
        Me.MnuDel.Enabled = FrmMain.FToolBarDelete.Enabled

        ' The transfer group starts disabled and is opened up only when the view has rows, so the
        ' FGrid.Item reads below never run on an empty view.
        Me.MnuP.Enabled = False
        If intFGridRowCount > 0 Then
            Me.MnuP.Enabled = True
            Me.MnuP_SPR_RUB.Enabled = False
            Me.MnuP_NEW_SPR_RUB.Enabled = False
            Me.MnuP_EXIST_SPR_RUB.Enabled = False
            ' The SPR_RUB items need PRIZ_138 "0", VALP "643" and DIRECTION "1" on the current
            ' row, and KODV either DBNull or "643"; any other row leaves all three disabled.
            If FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PRIZ_138")) = "0" And FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "VALP")) = "643" And FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "DIRECTION")) = "1" Then
                If IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KODV"))) Then
                    Me.MnuP_SPR_RUB.Enabled = True
                    Me.MnuP_NEW_SPR_RUB.Enabled = True
                ElseIf FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KODV")) = "643" Then
                    Me.MnuP_SPR_RUB.Enabled = True
                    Me.MnuP_NEW_SPR_RUB.Enabled = True
                End If

                ' The existing-SPR_RUB item is enabled only when VK.CountSPR_RUB returns more than
                ' zero; the second argument is 0 when KODV is DBNull and the row's SCHET_ID
                ' otherwise.
                If Me.MnuP_SPR_RUB.Enabled Then
                    Me.MnuP_EXIST_SPR_RUB.Enabled = False
                    Dim k As Integer = 0
                    If IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KODV"))) Then
                        k = VK.CountSPR_RUB(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "BANK_ID")), 0)
                    Else
                        k = VK.CountSPR_RUB(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "BANK_ID")), FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "SCHET_ID")))
                    End If
                    If k > 0 Then
                        Me.MnuP_EXIST_SPR_RUB.Enabled = True
                    End If
                End If
            End If
            ' Independent of the SPR_RUB checks: this item depends only on the count returned for
            ' the row's BANK_ID and PRIZ_138.
            Me.MnuP_EXIST_SPR_VAL_OPR.Enabled = False
            If VK.CountSPR_VAL_OPR(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "BANK_ID")), FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PRIZ_138"))) > 0 Then
                Me.MnuP_EXIST_SPR_VAL_OPR.Enabled = True
            End If
            ' The AUDIT role loses the whole transfer group after the sub-items are set, so those
            ' sub-item states have no effect for it.
            If gUserRole = "AUDIT" Then
                Me.MnuP.Enabled = False
            End If

        End If

        Me.MnuR.Enabled = False
        Me.MnuROplata_SPR_CONFIRM.Enabled = False
        Me.MnuROplata_Oplata.Enabled = False
        If intFGridRowCount > 0 Then

            ' And in VB does not short-circuit, so the VK calls run even when VID_KONTR_DOG is
            ' DBNull, where ToString yields an empty string. Either this block or the next one can
            ' enable MnuR.
            If IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "VID_KONTR_DOG"))) <> True _
            And VK.IsVidDogovorKontract(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "VID_KONTR_DOG")).ToString) = True _
            And VK.CheckOplataForRaspredToSPR_CONFIRM(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KODOP")).ToString, FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "DIRECTION")).ToString, FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "TYPE")).ToString) <> 0 Then
                Me.MnuR.Enabled = True
                Me.MnuROplata_SPR_CONFIRM.Enabled = True
            End If

            ' Same shape as the block above, but the check also takes PRIZ_138 and enables the
            ' distribution-to-payment item.
            If IsDBNull(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "VID_KONTR_DOG"))) <> True _
            And VK.IsVidDogovorKontract(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "VID_KONTR_DOG")).ToString) = True _
                    And VK.CheckOplataForRaspredToOPLATA(FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "KODOP")).ToString, FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "DIRECTION")).ToString, FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "TYPE")).ToString, FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PRIZ_138")).ToString) <> 0 Then
                Me.MnuR.Enabled = True
                Me.MnuROplata_Oplata.Enabled = True
            End If

        End If


        Me.MnuFiltr.Enabled = True
        ' Filtering by the current PS needs text in FrmMain's PS combo, which Load_Grid reads
        ' through GetCurPS_ID_From_Cmb for filter code 1.
        If FrmMain.FCmbPS.Text.Trim.Length <> 0 Then
            Me.MnuFiltr_CurPS.Enabled = True
        Else
            Me.MnuFiltr_CurPS.Enabled = False
        End If

        Me.MnuFindL.Enabled = FrmMain.FToolBarFind.Enabled

        Me.MnuColor.Enabled = True

        ' The caption names the action a click will take: "Включить" while colouring is off,
        ' "Отключить" while it is on.
        If Not Priz_Color Then
            Me.MnuColorOff.Text = "Включить"
        Else
            Me.MnuColorOff.Text = "Отключить"
        End If


    End Sub

    Private Sub MnuAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuAdd.Click
        FrmMain.ButtonAddClick()
    End Sub

    Private Sub MnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuEdit.Click
        FrmMain.ButtonEditClick()
    End Sub

    Private Sub MnuDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuDel.Click
        FrmMain.ButtonDeleteClick()
    End Sub

    Private Sub MnuFiltr_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltr_All.Click
        SetFiltr_All()
    End Sub

    Private Sub MnuFiltr_CurPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltr_CurPS.Click
        SetFiltr_CurPS()

    End Sub

    Private Sub MnuFiltr_PoPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltr_PoPS.Click
        SetFiltr_PoPS()
    End Sub

    Private Sub MnuFiltr_BezPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltr_BezPS.Click
        SetFiltr_BezPS()
    End Sub

    Private Sub MnuFiltr_Enh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltr_Enh.Click
        SetFiltr_Enh()
    End Sub

    ''' <summary>
    ''' Reloads the resident's payments, reapplies the current filter and repositions on pID.
    ''' Callers pass 0 on load or reactivation and the current OPL_ID when the filter changes.
    ''' Nothing happens unless intStateFrm is 0 or 1.
    ''' </summary>
    Public Shared Sub Load_Grid(ByVal pID As Integer)

        Dim DA As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim DV As New DataView

        '********************************************************************
        If intStateFrm = 0 Or intStateFrm = 1 Then
            Try
                ' The resident ID is joined into the EXECUTE text as an integer string.
                ' CommandTimeout is in seconds, so the procedure may run up to five minutes before
                ' Fill throws into the Catch below.
                DA = New SqlClient.SqlDataAdapter("EXECUTE U_OPLATA_SELECT @RESIDENT_ID = " + GetCurRESIDENT_ID.ToString, gConString)
                DA.SelectCommand.CommandTimeout = 300
                DA.Fill(DS, "U_OPLATA")
                ' Published before filtering, so that CheckExistValue, called from
                ' DefDVFromFilterOplata in case 5, scans the data just fetched.
                DS_GridOPLATA = DS
                DV = DS.Tables(0).DefaultView
                ' A code not listed leaves the new table's DefaultView unfiltered, as case 0 does.
                Select Case intFiltr
                    Case 0
                        DV.RowFilter = ""
                    Case 1
                        DV.RowFilter = "PS_ID = " + GetCurPS_ID_From_Cmb().ToString
                    Case 2
                        DV.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column'"
                    Case 7
                        ' SUBSTRING in a DataView expression is 1-based, so these filters test the
                        ' 20th character of N_PS; a number whose 20th character is 3 passes filter
                        ' 73 but not 71.
                        DV.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '1'	OR SUBSTRING( N_PS, 20, 1 ) = '2'	OR SUBSTRING( N_PS, 20, 1 ) = '3'	OR SUBSTRING( N_PS, 20, 1 ) = '4'	OR SUBSTRING( N_PS, 20, 1 ) = '9'"
                    Case 71
                        DV.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '1'"
                    Case 72
                        DV.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '2'"
                    Case 73
                        DV.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '3'"
                    Case 74
                        DV.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '4'"
                    Case 79
                        DV.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '9'"
                    Case 8
                        DV.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '5'	OR SUBSTRING( N_PS, 20, 1 ) = '6'"
                    Case 85
                        DV.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '5'"
                    Case 86
                        DV.RowFilter = "Isnull(N_PS,'Null Column') <> 'Null Column' AND SUBSTRING( N_PS, 20, 1 ) = '6'"
                    Case 3
                        DV.RowFilter = "Isnull(N_PS,'Null Column') = 'Null Column'"
                    Case 4
                        DV.RowFilter = "SUMK_RASP_PD > 0"
                    Case 5
                        ' The extended filter is built from FrmFilterOplata's shared choices, and
                        ' DefDVFromFilterOplata sets RowFilter on this same view.
                        DefDVFromFilterOplata(DV)
                    Case 6
                        DV.RowFilter = "SUMK_RASP_VOZV > 0"
                End Select

                ' The table style is built once, when FTS is still Nothing, and then reattached
                ' after each DataSource change.
                ' Only this style is taken out: Mono's DataGrid would refill a cleared current style from the new data.
                FGrid.TableStyles.Remove(FTS)
                FGrid.DataSource = DV
                If FTS Is Nothing Then
                    SetTSForGrids("FrmOplata", "U_OPLATA", FTS, FTSColumnsCount, gGridFrmOplata, gGridFrmOplata_Flag_User)
                End If
                FGrid.TableStyles.Clear()
                FGrid.TableStyles.Add(FTS)

                intFGridRowCount = DV.Count
                ' Same "position / count" text as in CurrentCellChanged.
                FStatusBarPanel1.Text = IIf(intFGridRowCount = 0, "0 / 0", CStr(FGrid.CurrentRowIndex + 1).ToString + " / " + intFGridRowCount.ToString)

                If FrmFiles.strMDIFormForFiles.Trim.ToUpper = "FrmOplata".Trim.ToUpper Then
                    'Загружаем инфо о файлах для конкретного выбранного документа для просмотра и отбора
                    FrmFiles.Load_Grid(VELVATIX.REFRESH.GetCurFiles_ID, FrmFiles.strMDIFormForFiles)
                End If

            Catch EX As Exception
                ' Exit Sub skips positioning, toolbar and totals refresh after a failure; Finally
                ' still closes the connection.
                MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT: " & Chr(13) & Chr(10) & EX.Message.ToString, "Платежи")
                Exit Sub
            Finally
                gConString.Close()
            End Try

            ' Runs after the Try, so it sees the new DataSource and row count; the state, pID and
            ' the OPL_ID and RESIDENT_ID column names go to PositionInGrid2.
            PositionInGrid2("FrmOplata", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "OPL_ID", pID, "RESIDENT_ID", GetCurRESIDENT_ID)

            VELVATIX.REFRESH.DefEnabledToolBarGeneral()

            ' The totals form is reloaded after every successful load, so it follows each filter
            ' change.
            FrmOplataItogi.Load_Grid()

        End If
    End Sub

    ''' <summary>
    ''' Each SetFiltr method sets the code Load_Grid switches on, labels the grid caption and
    ''' reloads, keeping the current payment's OPL_ID for repositioning; this one clears the filter
    ''' and hides the caption.
    ''' </summary>
    Public Shared Sub SetFiltr_All()
        intFiltr = 0
        FGrid.CaptionVisible = False
        FGrid.CaptionText = ""
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    ''' <summary>
    ''' Code 1 reads the PS from FrmMain's combo when Load_Grid runs, so a later combo change needs
    ''' another load to take effect.
    ''' </summary>
    Public Shared Sub SetFiltr_CurPS()
        intFiltr = 1
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи по текущему ПС"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    ''' <summary>
    ''' Code 2 keeps rows whose N_PS is not null.
    ''' </summary>
    Public Shared Sub SetFiltr_PoPS()
        intFiltr = 2
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи по ПС"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    ''' <summary>
    ''' Code 3 keeps rows whose N_PS is null.
    ''' </summary>
    Public Shared Sub SetFiltr_BezPS()
        intFiltr = 3
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи без ПС"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    ''' <summary>
    ''' Code 4 keeps rows with SUMK_RASP_PD above zero.
    ''' </summary>
    Public Shared Sub SetFiltr_RaspredPD()
        intFiltr = 4
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи с распределением на ПД"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    ''' <summary>
    ''' Code 6 keeps rows with SUMK_RASP_VOZV above zero.
    ''' </summary>
    Public Shared Sub SetFiltr_RaspredVozv()
        intFiltr = 6
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Возвраты (Платежи) с распределением на Платежи (Возвраты)"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    ''' <summary>
    ''' Only the caption is set here; this method changes neither intFiltr nor the grid data, and
    ''' the caption stays as it was if blnEnhFiltrOn is still false after the dialog.
    ''' </summary>
    Public Shared Sub SetFiltr_Enh()
        blnEnhFiltrOn = False
        Dim FrmFilterOplata As New FrmFilterOplata
        FrmFilterOplata.ShowDialog()
        If blnEnhFiltrOn Then
            FGrid.CaptionVisible = True
            FGrid.CaptionText = " фильтр -> Расширенный фильтр по Платежам"
        End If

    End Sub

    ''' <summary>
    ''' PRIZ_138 "0" opens FrmSPR_VAL_OPRD and any other value opens the _138I variant. Both get
    ''' both add flags True, zero SPR_ID and VO_ID, the current resident, and this form as owner.
    ''' </summary>
    Public Shared Sub RunPerenosToNewSPR_VAL_OPR()
        If FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PRIZ_138")) = "0" Then
            Dim FrmSPR_VAL_OPRD As New FrmSPR_VAL_OPRD
            FrmSPR_VAL_OPRD.Priz_ADD_Spr = True
            FrmSPR_VAL_OPRD.Priz_ADD_Opr = True
            FrmSPR_VAL_OPRD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
            FrmSPR_VAL_OPRD.SPR_ID_Saved = 0
            FrmSPR_VAL_OPRD.VO_ID_Saved = 0
            FrmSPR_VAL_OPRD.Owner = FrmMain.FFrmOplata
            FrmSPR_VAL_OPRD.ShowDialog()
        Else
            Dim FrmSPR_VAL_OPRD_138I As New FrmSPR_VAL_OPRD_138I
            FrmSPR_VAL_OPRD_138I.Priz_ADD_Spr = True
            FrmSPR_VAL_OPRD_138I.Priz_ADD_Opr = True
            FrmSPR_VAL_OPRD_138I.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
            FrmSPR_VAL_OPRD_138I.SPR_ID_Saved = 0
            FrmSPR_VAL_OPRD_138I.VO_ID_Saved = 0
            FrmSPR_VAL_OPRD_138I.Owner = FrmMain.FFrmOplata
            FrmSPR_VAL_OPRD_138I.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Only PRIZ_138 "0" rows can go to a new SPR_RUB; other rows get an error message. The popup
    ''' already restricts the menu item, but this Shared method checks again for its other callers.
    ''' </summary>
    Public Shared Sub RunPerenosToNewSPR_RUB()
        If FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PRIZ_138")) = "0" Then
            Dim FrmSPR_RUBD As New FrmSPR_RUBD
            FrmSPR_RUBD.Priz_ADD_Spr = True
            FrmSPR_RUBD.Priz_ADD_Opr = True
            FrmSPR_RUBD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
            FrmSPR_RUBD.SPR_ID_Saved = 0
            FrmSPR_RUBD.NPP_Saved = 0
            FrmSPR_RUBD.Owner = FrmMain.FFrmOplata
            FrmSPR_RUBD.ShowDialog()
        Else
            MsgError("Платёж с идентификацией по 138-И не может быть перенесён в Справку о поступлении валюты РФ.", "Сообщение об ошибке")
        End If
    End Sub

    ''' <summary>
    ''' Differs from the new-document variant only in Priz_ADD_Spr being False, with Priz_ADD_Opr
    ''' still True.
    ''' </summary>
    Public Shared Sub RunPerenosToExistSPR_VAL_OPR()
        If FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PRIZ_138")) = "0" Then
            Dim FrmSPR_VAL_OPRD As New FrmSPR_VAL_OPRD
            FrmSPR_VAL_OPRD.Priz_ADD_Spr = False
            FrmSPR_VAL_OPRD.Priz_ADD_Opr = True
            FrmSPR_VAL_OPRD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
            FrmSPR_VAL_OPRD.SPR_ID_Saved = 0
            FrmSPR_VAL_OPRD.VO_ID_Saved = 0
            FrmSPR_VAL_OPRD.Owner = FrmMain.FFrmOplata
            FrmSPR_VAL_OPRD.ShowDialog()
        Else
            Dim FrmSPR_VAL_OPRD_138I As New FrmSPR_VAL_OPRD_138I
            FrmSPR_VAL_OPRD_138I.Priz_ADD_Spr = False
            FrmSPR_VAL_OPRD_138I.Priz_ADD_Opr = True
            FrmSPR_VAL_OPRD_138I.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
            FrmSPR_VAL_OPRD_138I.SPR_ID_Saved = 0
            FrmSPR_VAL_OPRD_138I.VO_ID_Saved = 0
            FrmSPR_VAL_OPRD_138I.Owner = FrmMain.FFrmOplata
            FrmSPR_VAL_OPRD_138I.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Same PRIZ_138 rule as RunPerenosToNewSPR_RUB, with Priz_ADD_Spr False.
    ''' </summary>
    Public Shared Sub RunPerenosToExistSPR_RUB()
        If FGrid.Item(FGrid.CurrentRowIndex, GetColNumberByName(FTS, FTSColumnsCount, "PRIZ_138")) = "0" Then
            Dim FrmSPR_RUBD As New FrmSPR_RUBD
            FrmSPR_RUBD.Priz_ADD_Spr = False
            FrmSPR_RUBD.Priz_ADD_Opr = True
            FrmSPR_RUBD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID()
            FrmSPR_RUBD.SPR_ID_Saved = 0
            FrmSPR_RUBD.NPP_Saved = 0
            FrmSPR_RUBD.Owner = FrmMain.FFrmOplata
            FrmSPR_RUBD.ShowDialog()
        Else
            MsgError("Платёж с идентификацией по 138-И не может быть перенесён в Справку о поступлении валюты РФ.", "Сообщение об ошибке")
        End If
    End Sub

    Private Sub MnuP_EXIST_SPR_VAL_OPR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuP_EXIST_SPR_VAL_OPR.Click
        RunPerenosToExistSPR_VAL_OPR()

    End Sub

    Private Sub MnuP_New_SPR_VAL_OPR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuP_New_SPR_VAL_OPR.Click
        RunPerenosToNewSPR_VAL_OPR()
    End Sub

    Private Sub MnuP_NEW_SPR_RUB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuP_NEW_SPR_RUB.Click
        RunPerenosToNewSPR_RUB()
    End Sub

    Private Sub MnuP_EXIST_SPR_RUB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuP_EXIST_SPR_RUB.Click
        RunPerenosToExistSPR_RUB()
    End Sub

    Private Sub GridOplata_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridOplata.MouseDown
        '*******************************'
        'Трек для мышки на быстрое меню'
        '*******************************'
        If UCase([GLOBAL].strLastMDIForm.Trim) = UCase(Trim(Me.Tag)) Then

            If e.Button = MouseButtons.Right Then
                FGrid.ContextMenu = CntMnuOplata
            End If
        Else
            Me.Activate()
        End If
    End Sub

    Private Sub MnuFindL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFindL.Click
        FrmMain.ButtonFindClick()
    End Sub

    Private Sub MnuShowLeg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuShowLeg.Click
        Dim dlgLegOpl As New FrmLegendaOpl

        dlgLegOpl.ShowDialog()

    End Sub

    Private Sub MnuColorOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuColorOff.Click
        ' Flips the flag and repaints, so any drawing that reads Priz_Color picks up the new value
        ' at once.
        Priz_Color = Not Priz_Color

        FGrid.Refresh()

    End Sub

    Private Sub MnuItogi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuItogi.Click
        ' The totals form gets this form's MDI parent before it is shown, so it opens as a sibling
        ' MDI child.
        FrmMain.FFrmOplataItogi.MdiParent = Me.ParentForm
        FrmMain.FFrmOplataItogi.Show()
        FrmMain.FFrmOplataItogi.Activate()

    End Sub

    Private Sub GridOplata_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridOplata.Paint
        '*******************************'
        'Трек для выделения строки грида'
        '*******************************'
        If FGrid.CurrentRowIndex >= 0 Then
            ' Re-selects the current row on every paint, so the whole-row highlight survives
            ' repaints such as those after sorting.
            FGrid.Select(FGrid.CurrentCell.RowNumber)
        End If

        ' After a header click MouseUp stores the payment ID and column. This one-shot block puts
        ' the cursor back on that payment through PositionInGrid2, restores the column, then
        ' clears the flag so later paints do not move the cursor.
        If FlagForPaint = True Then
            PositionInGrid2("FrmOplata", intStateFrm, FGrid, intFGridRowCount, FTS, FTSColumnsCount, "OPL_ID", FrmOplataD.ID_Saved, "RESIDENT_ID", VELVATIX.REFRESH.GetCurRESIDENT_ID)
            FGrid.CurrentCell = New DataGridCell(FGrid.CurrentRowIndex, CurrentColumn)
            FlagForPaint = False
        End If

    End Sub

    Private Sub MnuTunGrid_User_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_User.Click
        ' Does nothing if user layout is already checked; otherwise it switches the flag and
        ' rebuilds FTS with it.
        If MnuTunGrid_User.Checked = False Then
            MnuTunGrid_User.Checked = True
            MnuTunGrid_Default.Checked = False

            gGridFrmOplata_Flag_User = True

            SetTSForGrids("FrmOplata", "U_OPLATA", FTS, FTSColumnsCount, gGridFrmOplata, gGridFrmOplata_Flag_User)

        End If
    End Sub

    Private Sub MnuTunGrid_Default_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Default.Click
        ' The user column widths are saved from FTS before switching, so leaving user layout keeps
        ' them for later.
        If gGridFrmOplata_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmOplata)
        End If

        MnuTunGrid_Default.Checked = True
        MnuTunGrid_User.Checked = False

        gGridFrmOplata_Flag_User = False

        SetTSForGrids("FrmOplata", "U_OPLATA", FTS, FTSColumnsCount, gGridFrmOplata, gGridFrmOplata_Flag_User)

    End Sub

    Private Sub MnuTunGrid_Mod_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTunGrid_Mod.Click
        ' Saves user widths before the tuning dialog so it starts from the current values;
        ' afterwards the checkmarks are reset from the global flag, which the dialog may change.
        If gGridFrmOplata_Flag_User Then
            SaveUsersWidthColForGrid(FTS, FTSColumnsCount, gGridFrmOplata)
        End If

        Dim frm As New FrmTSGridsTuning
        frm.ShowDialog()
        frm.Dispose()

        MnuTunGrid_User.Checked = gGridFrmOplata_Flag_User
        MnuTunGrid_Default.Checked = Not gGridFrmOplata_Flag_User

    End Sub

    ''' <summary>
    ''' Builds a RowFilter from FrmFilterOplata's shared fields, joining conditions with " and " and
    ''' turning each checked list into a bracketed OR group. BANK_ID 5, direction 1 and checked
    ''' currency items starting "AAA" and "BBB" give " BANK_ID = 5 and  DIRECTION = '1' and  ( VALP
    ''' = 'AAA' or VALP = 'BBB')". No choices at all give an empty filter, which shows all rows.
    ''' </summary>
    Public Shared Sub DefDVFromFilterOplata(ByRef DV As DataView)
        Dim i As Integer
        Dim strSQL As String
        Dim flagComma As Boolean = False
        Dim sValue As String = ""
        strSQL = ""


        '********************************
        'Формируем WHERE запроса в строку 
        '********************************
        'BANK_ID
        If FrmFilterOplata.pBANK_ID > 0 Then
            ' Zero or below means no bank was chosen; the value is written unquoted.
            strSQL = strSQL + " BANK_ID = " + CStr(FrmFilterOplata.pBANK_ID)
        End If
        'Направление
        If FrmFilterOplata.pNaprav > 0 Then
            ' The trimmed-length test keeps the first condition from starting with " and ".
            If strSQL.Trim.Length > 0 Then
                strSQL = strSQL + " and "
            End If

            strSQL = strSQL + " DIRECTION = '" + CStr(FrmFilterOplata.pNaprav) + "'"
        End If
        'Код валюты платежа
        flagComma = False
        ' flagComma records whether this group's opening bracket has been written; it is reset
        ' before each list so that each group gets its own brackets.
        For i = 0 To FrmFilterOplata.pChkLstBoxKVALP.Items.Count - 1
            If FrmFilterOplata.pChkLstBoxKVALP.GetItemChecked(i) Then
                ' Only the first three characters of the trimmed item text are used as the code,
                ' so list items must start with it.
                sValue = FrmFilterOplata.pChkLstBoxKVALP.Items(i).ToString.Trim.Substring(0, 3)
                ' A value absent from the loaded data is offered for removal; if CheckExistValue
                ' returns False, the item is unchecked in the shared list and left out, so later
                ' builds skip it too.
                If CheckExistValue(sValue, "VALP", "Код валюты платежа") Then
                    If flagComma = False Then
                        If strSQL.Trim.Length > 0 Then
                            strSQL = strSQL + " and "
                        End If
                        strSQL = strSQL + " ( VALP = '" + sValue + "'"
                        flagComma = True
                    Else
                        strSQL = strSQL + " or VALP = '" + sValue + "'"
                    End If
                Else
                    FrmFilterOplata.pChkLstBoxKVALP.SetItemChecked(i, False)
                End If
            End If
        Next
        ' The bracket is closed only when at least one value was written.
        If flagComma = True Then
            strSQL = strSQL + ")"
        End If
        'Код валюты цены контракта
        flagComma = False
        For i = 0 To FrmFilterOplata.pChkLstBoxKVALK.Items.Count - 1
            If FrmFilterOplata.pChkLstBoxKVALK.GetItemChecked(i) Then
                sValue = FrmFilterOplata.pChkLstBoxKVALK.Items(i).ToString.Trim.Substring(0, 3)
                If CheckExistValue(sValue, "VALK", "Код валюты цены контракта") Then
                    If flagComma = False Then
                        If strSQL.Trim.Length > 0 Then
                            strSQL = strSQL + " and "
                        End If
                        strSQL = strSQL + " ( VALK = '" + sValue + "'"
                        flagComma = True
                    Else
                        strSQL = strSQL + " or VALK = '" + sValue + "'"
                    End If
                Else
                    FrmFilterOplata.pChkLstBoxKVALK.SetItemChecked(i, False)
                End If
            End If
        Next
        If flagComma = True Then
            strSQL = strSQL + ")"
        End If
        'Код вида валютной операции
        flagComma = False
        For i = 0 To FrmFilterOplata.pKODOP.Items.Count - 1
            If FrmFilterOplata.pKODOP.GetItemChecked(i) Then
                ' KODOP items are used whole after trimming, unlike the three-character currency
                ' codes.
                If CheckExistValue(FrmFilterOplata.pKODOP.Items(i).ToString.Trim, "KODOP", "Код вида валютной операции") Then
                    If flagComma = False Then
                        If strSQL.Trim.Length > 0 Then
                            strSQL = strSQL + " and "
                        End If
                        strSQL = strSQL + " ( KODOP = '" + FrmFilterOplata.pKODOP.Items(i).ToString.Trim + "'"
                        flagComma = True
                    Else
                        strSQL = strSQL + "  or   KODOP = '" + FrmFilterOplata.pKODOP.Items(i).ToString.Trim + "'"
                    End If
                Else
                    FrmFilterOplata.pKODOP.SetItemChecked(i, False)
                End If
            End If
        Next
        If flagComma = True Then
            strSQL = strSQL + ")"
        End If
        'Дата отп. на рег. D_REFER - с
        If FrmFilterOplata.pDREF_C.Trim.Length > 0 Then
            If strSQL.Trim.Length > 0 Then
                strSQL = strSQL + " and "
            End If
            strSQL = strSQL + " D_REFER >= " + FormatDateForDataView(FrmFilterOplata.pDREF_C.Trim)
        End If
        'Дата отп. на рег. D_REFER - по
        If FrmFilterOplata.pDREF_PO.Trim.Length > 0 Then
            If strSQL.Trim.Length > 0 Then
                strSQL = strSQL + " and "
            End If
            strSQL = strSQL + " D_REFER <= " + FormatDateForDataView(FrmFilterOplata.pDREF_PO.Trim)
        End If

        'Дата платежа D_PLAT - с
        If FrmFilterOplata.pD_PLAT_C.Trim.Length > 0 Then
            If strSQL.Trim.Length > 0 Then
                strSQL = strSQL + " and "
            End If
            strSQL = strSQL + " D_PLAT >= " + FormatDateForDataView(FrmFilterOplata.pD_PLAT_C.Trim)
        End If
        'Дата платежа D_PLAT - по
        If FrmFilterOplata.pD_PLAT_PO.Trim.Length > 0 Then
            If strSQL.Trim.Length > 0 Then
                strSQL = strSQL + " and "
            End If
            strSQL = strSQL + " D_PLAT <= " + FormatDateForDataView(FrmFilterOplata.pD_PLAT_PO.Trim)
        End If
        'Сумма платежа (вал.плат.) SUMP - с
        If FrmFilterOplata.pSUMP_C.Trim.Length > 0 Then
            ' Sum bounds are inclusive and go through FormatSumForSQL.
            If strSQL.Trim.Length > 0 Then
                strSQL = strSQL + " and "
            End If
            strSQL = strSQL + " SUMP >= " + FormatSumForSQL(FrmFilterOplata.pSUMP_C.Trim)
        End If
        'Сумма платежа (вал.плат.) SUMP - по
        If FrmFilterOplata.pSUMP_PO.Trim.Length > 0 Then
            If strSQL.Trim.Length > 0 Then
                strSQL = strSQL + " and "
            End If
            strSQL = strSQL + " SUMP <= " + FormatSumForSQL(FrmFilterOplata.pSUMP_PO.Trim)
        End If
        'Сумма платежа (вал.контр.) SUMK - с
        If FrmFilterOplata.pSUMK_C.Trim.Length > 0 Then
            If strSQL.Trim.Length > 0 Then
                strSQL = strSQL + " and "
            End If
            strSQL = strSQL + " SUMK >= " + FormatSumForSQL(FrmFilterOplata.pSUMK_C.Trim)
        End If
        'Сумма платежа (вал.контр.) SUMK - по
        If FrmFilterOplata.pSUMK_PO.Trim.Length > 0 Then
            If strSQL.Trim.Length > 0 Then
                strSQL = strSQL + " and "
            End If
            strSQL = strSQL + " SUMK <= " + FormatSumForSQL(FrmFilterOplata.pSUMK_PO.Trim)
        End If
        'Признак отказа по платежу PRIZ_OUT
        If FrmFilterOplata.pPRIZ_OUT > 0 Then
            If strSQL.Trim.Length > 0 Then
                strSQL = strSQL + " and "
            End If

            ' 1 keeps rows whose PRIZ_OUT is null and 2 keeps rows whose PRIZ_OUT is 'N'.
            Select Case FrmFilterOplata.pPRIZ_OUT
                Case 1
                    strSQL = strSQL + "Isnull(PRIZ_OUT,'Null Column') = 'Null Column'"
                Case 2
                    strSQL = strSQL + "PRIZ_OUT = 'N'"
            End Select
        End If
        'Номер ПС
        flagComma = False
        For i = 0 To FrmFilterOplata.pChkLstBoxPS.Items.Count - 1
            If FrmFilterOplata.pChkLstBoxPS.GetItemChecked(i) Then
                ' PS numbers are checked and quoted untrimmed, while CheckExistValue trims both
                ' sides when comparing.
                If CheckExistValue(FrmFilterOplata.pChkLstBoxPS.Items(i).ToString, "N_PS", "Номер ПС") Then
                    If flagComma = False Then
                        If strSQL.Trim.Length > 0 Then
                            strSQL = strSQL + " and "
                        End If
                        strSQL = strSQL + " ( N_PS = '" + FrmFilterOplata.pChkLstBoxPS.Items(i).ToString + "'"
                        flagComma = True
                    Else
                        strSQL = strSQL + "  or   N_PS = '" + FrmFilterOplata.pChkLstBoxPS.Items(i).ToString + "'"
                    End If
                Else
                    FrmFilterOplata.pChkLstBoxPS.SetItemChecked(i, False)
                End If
            End If
        Next i
        If flagComma = True Then
            strSQL = strSQL + ")"
        End If
        'Код вида услуг
        flagComma = False
        For i = 0 To FrmFilterOplata.pChkLstBoxVidUslug.Items.Count - 1
            If FrmFilterOplata.pChkLstBoxVidUslug.GetItemChecked(i) Then
                If CheckExistValue(FrmFilterOplata.pChkLstBoxVidUslug.Items(i).ToString.Trim, "VID_USLUG", "Код вида услуг") Then
                    If flagComma = False Then
                        If strSQL.Trim.Length > 0 Then
                            strSQL = strSQL + " and "
                        End If
                        strSQL = strSQL + " ( VID_USLUG = '" + FrmFilterOplata.pChkLstBoxVidUslug.Items(i).ToString.Trim + "'"
                        flagComma = True
                    Else
                        strSQL = strSQL + "  or  VID_USLUG = '" + FrmFilterOplata.pChkLstBoxVidUslug.Items(i).ToString.Trim + "'"
                    End If
                Else
                    FrmFilterOplata.pChkLstBoxVidUslug.SetItemChecked(i, False)
                End If
            End If
        Next i
        If flagComma = True Then
            strSQL = strSQL + ")"
        End If

        ' An empty string here removes all filtering.
        DV.RowFilter = strSQL

    End Sub
    ''' <summary>
    ''' Returns True at once if any row of the last fetched table has the value in the named column,
    ''' comparing trimmed text and skipping DBNull. Otherwise it asks the user whether to drop the
    ''' condition. A result of 1 returns False, so the caller drops the condition; any other answer
    ''' returns True, and the condition stays and matches no row for that value.
    ''' </summary>
    Public Shared Function CheckExistValue(ByVal strValue As String, ByVal strNameColumn As String, ByVal strNameColumnRus As String) As Boolean
        Dim rez As Integer
        Dim i As Integer
        Dim Flag As Boolean = False

        For i = 0 To DS_GridOPLATA.Tables(0).Rows.Count - 1
            If IsDBNull(DS_GridOPLATA.Tables(0).Rows(i)(strNameColumn)) = False Then
                If DS_GridOPLATA.Tables(0).Rows(i)(strNameColumn).ToString.Trim = (strValue.Trim) Then
                    Flag = True
                    Exit For
                End If
            End If
        Next

        If Flag = False Then
            ' Dim a(5) has six slots, indexes 0 to 5, one for each piece of the message.
            Dim a(5) As String
            a(0) = "В расширенном фильтре по платежам задано условие отбора информации:" & Chr(13) & Chr(10)
            a(1) = strNameColumnRus
            a(2) = " равен "
            a(3) = Chr(34)
            a(4) = strValue
            a(5) = Chr(34)

            rez = MsgBox( _
                a(0) + a(1) + a(2) + a(3) + a(4) + a(5) + _
                Chr(13) + Chr(10) + _
                Chr(13) + Chr(10) + _
                "У текущего Участника ВЭД нет платежей, удовлетворяющих данному" + Chr(13) + Chr(10) + _
                "условию отбора информации." + _
                Chr(13) + Chr(10) + _
                Chr(13) + Chr(10) + _
                "Исключить данное условие отбора информации из расширенного фильтра ?" _
                , 289, "Проверка допустимости указанных условий отбора информации")
            If rez = 1 Then
                Flag = False
            Else
                Flag = True
            End If
        End If

        Return Flag
    End Function

    Private Sub MnuROplata_SPR_CONFIRM_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuROplata_SPR_CONFIRM.Click
        RunRaspredOplataToSPR_CONFIRM()
    End Sub
    ''' <summary>
    ''' Opens the distribution-to-SPR_CONFIRM dialog for the current resident and payment; it is
    ''' Public Shared, so other forms can start it too.
    ''' </summary>
    Public Shared Sub RunRaspredOplataToSPR_CONFIRM()
        Dim FrmRaspOplataSPR_CONFIRM As New FrmRaspOplataSPR_CONFIRM


        FrmRaspOplataSPR_CONFIRM.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
        FrmRaspOplataSPR_CONFIRM.OPL_ID_Saved = GetCurOPL_ID()

        FrmRaspOplataSPR_CONFIRM.ShowDialog()

    End Sub

    Private Sub MnuROplata_Oplata_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuROplata_Oplata.Click
        RunRaspredOplataToOplata()
    End Sub
    ''' <summary>
    ''' Same pattern for distribution to another payment.
    ''' </summary>
    Public Shared Sub RunRaspredOplataToOplata()
        Dim FrmRaspOplataOplata As New FrmRaspOplataOplata

        FrmRaspOplataOplata.RESIDENT_ID_Saved = GetCurRESIDENT_ID()
        FrmRaspOplataOplata.OPL_ID_Saved = GetCurOPL_ID()

        FrmRaspOplataOplata.ShowDialog()

    End Sub

    Private Sub MnuFiltr_RaspredPD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltr_RaspredPD.Click
        SetFiltr_RaspredPD()

    End Sub

    Private Sub MnuFiltr_RaspredVozv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFiltr_RaspredVozv.Click
        SetFiltr_RaspredVozv()
    End Sub

    Private Sub GridOplata_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridOplata.MouseUp

        '****************************************'
        'Трек для выделения строки грида при запуске GridOplataD'
        '****************************************'
        Dim ht As System.Windows.Forms.DataGrid.HitTestInfo = FGrid.HitTest(e.X, e.Y)

        ' Only header clicks, which can reorder the rows, arm the Paint fix-up; the current OPL_ID
        ' goes into FrmOplataD's shared ID_Saved, where Paint reads it back.
        If ht.Type = DataGrid.HitTestType.ColumnHeader Then
            FlagForPaint = True
            FrmOplataD.ID_Saved = VELVATIX.REFRESH.GetCurOPL_ID()
            CurrentColumn = ht.Column
        End If

    End Sub

    Private Sub MnFiltrPS_Contract_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_0.Click
        SetFiltrPS_Contract()
    End Sub
    ''' <summary>
    ''' Code 7 tests the 20th character of N_PS for any of five values, as traced in Load_Grid.
    ''' </summary>
    Public Shared Sub SetFiltrPS_Contract()
        intFiltr = 7
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи по контрактным ПС - все"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    Private Sub MnFiltrPS_Contract_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_1.Click
        SetFiltrPS_Contract_1()
    End Sub
    ''' <summary>
    ''' Code 71 keeps rows with a non-null N_PS whose 20th character is 1.
    ''' </summary>
    Public Shared Sub SetFiltrPS_Contract_1()
        intFiltr = 71
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи по контрактным ПС - с кодом вида контракта 1"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub


    Private Sub MnFiltrPS_Contract_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_2.Click
        SetFiltrPS_Contract_2()
    End Sub
    ''' <summary>
    ''' Code 72 is the same test with character 2.
    ''' </summary>
    Public Shared Sub SetFiltrPS_Contract_2()
        intFiltr = 72
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи по контрактным ПС - с кодом вида контракта 2"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    Private Sub MnFiltrPS_Contract_3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_3.Click
        SetFiltrPS_Contract_3()
    End Sub
    ''' <summary>
    ''' Code 73 is the same test with character 3.
    ''' </summary>
    Public Shared Sub SetFiltrPS_Contract_3()
        intFiltr = 73
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи по контрактным ПС - с кодом вида контракта 3"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    Private Sub MnFiltrPS_Contract_4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_4.Click
        SetFiltrPS_Contract_4()
    End Sub
    ''' <summary>
    ''' Code 74 is the same test with character 4.
    ''' </summary>
    Public Shared Sub SetFiltrPS_Contract_4()
        intFiltr = 74
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи по контрактным ПС - с кодом вида контракта 4"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    Private Sub MnFiltrPS_Contract_9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Contract_9.Click
        SetFiltrPS_Contract_9()
    End Sub

    ''' <summary>
    ''' Code 79 is the same test with character 9.
    ''' </summary>
    Public Shared Sub SetFiltrPS_Contract_9()
        intFiltr = 79
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи по контрактным ПС - с кодом вида контракта 9"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    Private Sub MnFiltrPS_Credit_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Credit_0.Click
        SetFiltrPS_Credit()
    End Sub

    ''' <summary>
    ''' Code 8 covers both the 5 and the 6 character tests.
    ''' </summary>
    Public Shared Sub SetFiltrPS_Credit()
        intFiltr = 8
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи по кредитным ПС - все"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    Private Sub MnFiltrPS_Credit_5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Credit_5.Click
        SetFiltrPS_Credit_5()
    End Sub
    ''' <summary>
    ''' Code 85 keeps rows with a non-null N_PS whose 20th character is 5.
    ''' </summary>
    Public Shared Sub SetFiltrPS_Credit_5()
        intFiltr = 85
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи по кредитным ПС - с кодом вида кредитного договора 5"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    Private Sub MnFiltrPS_Credit_6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnFiltrPS_Credit_6.Click
        SetFiltrPS_Credit_6()
    End Sub
    ''' <summary>
    ''' Code 86 is the same test with character 6.
    ''' </summary>
    Public Shared Sub SetFiltrPS_Credit_6()
        intFiltr = 86
        FGrid.CaptionVisible = True
        FGrid.CaptionText = " фильтр -> Платежи по кредитным ПС - с кодом вида кредитного договора 6"
        Call Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
    End Sub

    Private Sub MnuP_NEW_OPLATA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuP_NEW_OPLATA.Click
        ' The local variable has the class's name, so inside this method FrmOplataD is the new
        ' instance, opened in add mode for the current resident with this form as owner.
        Dim FrmOplataD As New FrmOplataD

        FrmOplataD.Priz_ADD = True
        FrmOplataD.RESIDENT_ID_Saved = VELVATIX.REFRESH.GetCurRESIDENT_ID
        FrmOplataD.Owner = Me
        FrmOplataD.StartPosition = FormStartPosition.CenterScreen ' Mono would centre the card on this MDI child's place inside the main window, off the screen
        FrmOplataD.ShowDialog()

    End Sub

End Class
End Namespace
