' Searches one column of a list form's grid for the text typed by the user, up or down, and
' reports when nothing is found. On load, the form reads the global name of the last active list
' form and picks that form's grid. It stores the grid's current column number and shows the column
' header in a label. Each search button then checks the text and calls MakeFind with a direction.
' MakeFind uses the same name switch to pass that stored column, the grid, its row count, the text
' and the checkbox state to FindInColNew. The Load handler must run before any search, or the
' column stays at 0.
Option Strict Off
Option Explicit On
Namespace VELVATIX
Public Class FrmFindInCol

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Trim is used only for the emptiness check, so a text of only spaces is rejected. A text like
    ''' "  ab " still goes to the search with its spaces kept.
    ''' </summary>
    Private Sub btnFindDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindDown.Click
        If Me.tbFindText.Text.Trim.Length = 0 Then
            MsgBox("Контекст поиска не указан.", MsgBoxStyle.Information, Me.Text)
            Me.tbFindText.Focus()
            Exit Sub
        Else
            MakeFind(True)
        End If

    End Sub

    ''' <summary>
    ''' Mirrors btnFindDown_Click except that it passes False, so the search runs upward.
    ''' </summary>
    Private Sub btnFindUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindUp.Click
        If Me.tbFindText.Text.Trim.Length = 0 Then
            MsgBox("Контекст поиска не указан.", MsgBoxStyle.Information, Me.Text)
            Me.tbFindText.Focus()
            Exit Sub
        Else
            MakeFind(False)
        End If
    End Sub

    ''' <summary>
    ''' dirDown picks the direction (True is down, from the Find Down button). The result depends on
    ''' FindInColNew's Boolean return for the matched form. The column searched is the one captured
    ''' at load, not the grid's column at the time of the click.
    ''' </summary>
    Private Sub MakeFind(ByVal dirDown As Boolean)
        Dim CellFound As Boolean = False
        ' The global name is trimmed and upper-cased, and each Case label is upper-cased too, so
        ' the match ignores letter case and padding. For example, "frmBanks " becomes "FRMBANKS"
        ' and selects the first branch. A list form added to the program needs a branch here and a
        ' matching one in FrmFindInCol_Load, or both methods fall to Case Else.
        Select Case [GLOBAL].strLastMDIForm.ToString.Trim.ToUpper
            Case UCase("FrmBanks")
                ' Every branch makes the same call and differs only in which form's FGrid and
                ' intFGridRowCount it passes. The row count is read from the list form's own
                ' field, not from the grid.
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmBanks.FGrid, FrmBanks.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmIn_Partner")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmIn_Partner.FGrid, FrmIn_Partner.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmIn_Part_Banks")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmIn_Part_Banks.FGrid, FrmIn_Part_Banks.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmUpolnomR")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmUpolnomR.FGrid, FrmUpolnomR.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmScheta")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmScheta.FGrid, FrmScheta.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmListPS")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmListPS.FGrid, FrmListPS.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmOplata")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmOplata.FGrid, FrmOplata.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmPD")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmPD.FGrid, FrmPD.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmSPR_VAL_OPR")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmSPR_VAL_OPR.FGrid, FrmSPR_VAL_OPR.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmSPR_CONFIRM")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmSPR_CONFIRM.FGrid, FrmSPR_CONFIRM.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmSPR_RUB")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmSPR_RUB.FGrid, FrmSPR_RUB.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmOBESPECH")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmOBESPECH.FGrid, FrmOBESPECH.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmKREDIT")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmKREDIT.FGrid, FrmKREDIT.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmISPOLNEN")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmISPOLNEN.FGrid, FrmISPOLNEN.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmFiles")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmFiles.FGrid, FrmFiles.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            Case UCase("FrmDOGOVOR")
                CellFound = FindInColNew(Me.intCurrentCellNumber, FrmDOGOVOR.FGrid, FrmDOGOVOR.intFGridRowCount, Me.tbFindText.Text, dirDown, Me.ChkRegistr.Checked)
            ' An unknown form name leaves CellFound at False. The user then sees this error
            ' message and also the "not found" message below.
            Case Else
                MsgBox("Ошибка! Нет обработки для списочной формы " & [GLOBAL].strLastMDIForm.ToString.Trim, MsgBoxStyle.Information, "FrmFindInCol.MakeFind")
        End Select

        ' A not-found result only shows a message. Nothing here clears the search text or closes
        ' the form, so the user can edit the text and search again.
        If CellFound = False Then
            MsgBox("Информация не найдена." & vbCrLf & "Проверьте контекст поиска.", MsgBoxStyle.Information, Me.Text)
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Holds the grid column that every search in this dialog uses. It is set once in
    ''' FrmFindInCol_Load and keeps its initial 0 if no Case branch matched there.
    ''' </summary>
    Dim intCurrentCellNumber As Integer = 0

    ''' <summary>
    ''' Runs once when the dialog opens. The column read from CurrentCell.ColumnNumber at this
    ''' moment is fixed for the rest of the dialog's life. Moving to another column in the list form
    ''' afterwards does not change what MakeFind searches until the dialog is opened again.
    ''' </summary>
    Private Sub FrmFindInCol_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Uses the same name matching as MakeFind, so the two Select blocks must list the same
        ' forms for the header and the search to refer to one grid.
        Select Case [GLOBAL].strLastMDIForm.ToString.Trim.ToUpper
            Case UCase("FrmBanks")
                ' The header label is filled from the form's FTS and the current column index.
                ' Storing the same index on the next line keeps the shown header and the searched
                ' column in step.
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmBanks.FTS, FrmBanks.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmBanks.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmIn_Partner")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmIn_Partner.FTS, FrmIn_Partner.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmIn_Partner.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmIn_Part_Banks")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmIn_Part_Banks.FTS, FrmIn_Part_Banks.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmIn_Part_Banks.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmUpolnomR")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmUpolnomR.FTS, FrmUpolnomR.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmUpolnomR.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmScheta")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmScheta.FTS, FrmScheta.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmScheta.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmListPS")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmListPS.FTS, FrmListPS.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmListPS.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmOplata")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmOplata.FTS, FrmOplata.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmOplata.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmPD")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmPD.FTS, FrmPD.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmPD.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmSPR_VAL_OPR")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmSPR_VAL_OPR.FTS, FrmSPR_VAL_OPR.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmSPR_VAL_OPR.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmSPR_CONFIRM")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmSPR_CONFIRM.FTS, FrmSPR_CONFIRM.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmSPR_CONFIRM.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmSPR_RUB")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmSPR_RUB.FTS, FrmSPR_RUB.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmSPR_RUB.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmOBESPECH")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmOBESPECH.FTS, FrmOBESPECH.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmOBESPECH.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmKREDIT")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmKREDIT.FTS, FrmKREDIT.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmKREDIT.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmISPOLNEN")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmISPOLNEN.FTS, FrmISPOLNEN.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmISPOLNEN.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmFiles")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmFiles.FTS, FrmFiles.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmFiles.FGrid.CurrentCell.ColumnNumber
            Case UCase("FrmDOGOVOR")
                Me.LblHeaderCol.Text = GetColHeaderByIndex(FrmDOGOVOR.FTS, FrmDOGOVOR.FGrid.CurrentCell.ColumnNumber)
                Me.intCurrentCellNumber = FrmDOGOVOR.FGrid.CurrentCell.ColumnNumber
            ' The label and the stored column are left unchanged here, so the dialog still opens
            ' and later searches use column 0.
            Case Else
                MsgBox("Ошибка! Нет обработки для списочной формы " & [GLOBAL].strLastMDIForm.ToString.Trim, MsgBoxStyle.Information, "FrmFindInCol.FrmFindInCol_Load")
        End Select
    End Sub
End Class
End Namespace
