' Collects filters for the contract-term control reports on import and export contracts and passes
' them to FrmReportViewer. Load fills the resident list, and choosing a resident reloads the
' contract list for that resident. The Print button validates the input and copies the choices
' into the public shared fields. It then builds a Crystal selection formula on DATE_SROK for each
' checked direction, opens a viewer window when output goes to the screen, and calls the matching
' shared print method. Enter moves focus through the controls, and the date boxes pass through
' shared input filters.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Namespace VELVATIX
Public Class FrmContrSrokDogovor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows line up with the resident combo shifted by one: combo item i+1 is row i, because item 0
    ''' is the "&lt; все &gt;" placeholder.
    ''' </summary>
    Dim DS_Residents As New DataSet
    ''' <summary>
    ''' Contract rows for the selected resident, with the same one-item offset against cmbDOGOVOR.
    ''' </summary>
    Dim DS_DOG As New DataSet
    '================================================================================
    Public Shared RESIDENT_ID As Integer = 0
    ''' <summary>
    ''' RESIDENT_ID and DOG_ID stay 0 when no specific resident or contract is chosen. These fields
    ''' are Public Shared, so other code can read the last filter without holding this form.
    ''' </summary>
    Public Shared DOG_ID As Integer = 0
    ''' <summary>
    ''' DBEG and DEND hold the trimmed text of txtDEND_C and txtDEND_PO as typed. They are empty
    ''' strings when a bound is left blank.
    ''' </summary>
    Public Shared DBEG As String = ""
    Public Shared DEND As String = ""
    ''' <summary>
    ''' -1 means all documents and is kept when neither the "with remainder" nor the "without
    ''' remainder" button is checked.
    ''' </summary>
    Public Shared OST_NOTRASPRED As Integer = -1
    ''' <summary>
    ''' Either today's date as dd.MM.yyyy or a far-off fixed date that the existing comment marks as
    ''' "all".
    ''' </summary>
    Public Shared DATE_END_SROK As String = ""
    '================================================================================
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    '================================================================================
    Private Sub FrmContrSrokDogovor_Load(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles MyBase.Load
        ' Nonzero from Read_Residents is treated as failure.
        Dim Res As Integer

        cmbResidents.Items.Clear()
        ' The placeholder goes in first so every real resident sits one index above its DataSet
        ' row.
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        '---------------------------------------------------------------------
        Res = Read_Residents(cmbResidents, DS_Residents)
        If Res <> 0 Then
            ' On failure even the placeholder is removed and Load returns before the contract
            ' combo gets its own placeholder. Both combos are then left with SelectedIndex -1,
            ' which btnPrint reads as 0 IDs.
            cmbResidents.Items.Clear()
            Exit Sub
        Else
            ' Moving the index to 0 raises SelectedIndexChanged, which runs
            ' Fill_DOGOVOR_For_Otchet with no resident selected. That resets the contract list and
            ' disables btnFindDOGOVOR.
            cmbResidents.SelectedIndex = 0
        End If
        '---------------------------------------------------------------------
        cmbDOGOVOR.Items.Clear()
        ' Rebuilt here again, so the contract combo ends with just its placeholder even after the
        ' event above.
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0
    End Sub
    '================================================================================
    Private Sub btnPrint_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles btnPrint.Click
        ' Output mode passed to the print methods: 0 for the viewer window, 1 for the printer. It
        ' stays 0 if neither radio button is checked.
        Dim X As Integer = 0
        ' Start of the cascade for viewer windows. Each window adds 20, so import opens at
        ' (120,120) and export at (140,140), or export at (120,120) when it is the only one.
        Dim X0 As Integer = 100
        '---------------------------------------------------------------------
        Dim S As String = "", S_EXPORT As String
        '---------------------------------------------------------------------
        S_EXPORT = ""
        ' Nothing is stored or printed unless the date range is ordered and at least one of import
        ' or export is checked.
        If Check() = False Then Exit Sub
        '---------------------------------------------------------------------
        'если не выбран участник, то передаем RESIDENT_ID = 0
        RESIDENT_ID = 0
        If (cmbResidents.Text.Trim.Length <> 0) AndAlso (cmbResidents.SelectedIndex > 0) Then
            ' Row index is the combo index minus one. For example, the third item (index 2) maps
            ' to row 1, because index 0 is "< все >".
            RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")
        End If
        '---------------------------------------------------------------------
        DOG_ID = 0
        If cmbDOGOVOR.SelectedIndex > 0 Then
            ' Same offset as for residents. DS_DOG holds the rows loaded for the current resident.
            DOG_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1)("DOG_ID")
        End If
        '---------------------------------------------------------------------
        DBEG = txtDEND_C.Text.Trim
        DEND = txtDEND_PO.Text.Trim
        OST_NOTRASPRED = -1    'все
        ' If several radio buttons report checked, the later line wins. In a single radio group
        ' only one applies.
        If RadioBtnRaspred_S_Ost.Checked = True Then OST_NOTRASPRED = 1    'с остатком
        If RadioBtnRaspred_Bez_Ost.Checked = True Then OST_NOTRASPRED = 0    'без остатка
        If RadioBtnSrok_Out.Checked = True Then
            ' Today's date, so the report can limit itself to terms that have already run out.
            DATE_END_SROK = Format(Date.Now, "dd.MM.yyyy") 'истекшим контрактным сроком
        Else
            DATE_END_SROK = "01.01.2079"    'все
        End If
        '---------------------------------------------------------------------
        If RadioBtnPrintWindow.Checked = True Then X = 0
        ' The window branch opens a viewer form below. The printer branch only calls the print
        ' method.
        If RadioBtnPrintPrinter.Checked = True Then X = 1
        '-----------------------------------------------
        ' а теперь все со всем
        '-----------------------------------------------
        If ChkImport.Checked = True Then
            ' S is passed ByRef and replaced completely, starting from "1 = 1".
            FillSelectionFormula_Import(S)
            If X = 0 Then
                ' The offset grows only for window output, so printer runs leave X0 at 100.
                X0 = X0 + 20
                Dim F_IMPORT As New FrmReportViewer
                F_IMPORT.StartPosition = FormStartPosition.Manual
                F_IMPORT.Location = New Point(X0, X0)
                F_IMPORT.Text = Me.Text & ": импорт товаров и импорт услуг"
                ' The viewer is shown modelessly before the shared print method runs. Both windows
                ' can therefore be open at once when import and export are both checked.
                F_IMPORT.Show()
            End If
            '-----------------------------------------------
            FrmReportViewer.Print_Contr_Srok_IMPORT_Dogovor(X, S)
        End If
        '-----------------------------------------------
        If ChkExport.Checked = True Then
            ' Export uses its own string, so the import formula built above does not leak into it.
            FillSelectionFormula_Export(S_EXPORT)
            If X = 0 Then
                X0 = X0 + 20
                Dim F_EXPORT As New FrmReportViewer
                F_EXPORT.StartPosition = FormStartPosition.Manual
                F_EXPORT.Location = New Point(X0, X0)
                F_EXPORT.Text = Me.Text & ": экспорт товаров и экспорт услуг"
                ' Shown before Print_Contr_Srok_EXPORT_Dogovor is called, as in the import branch.
                F_EXPORT.Show()
            End If
            '-----------------------------------------------
            FrmReportViewer.Print_Contr_Srok_EXPORT_Dogovor(X, S_EXPORT)
        End If
        '-----------------------------------------------
    End Sub
    '==================================================================================
    '==================================================================================
    Private Sub FillSelectionFormula_Import(ByRef S As String)
        ' "1 = 1" is always true. Each optional condition can then be appended with " And "
        ' without tracking whether it is the first, and with both term boxes empty the formula
        ' selects every row.
        S = "1 = 1"
        '=================================================================
        If txtDSROK_C.Text.Trim.Length <> 0 Then
            ' With only the start box filled, S becomes "1 = 1 And
            ' {U_CRP_CHECK_SROK_IMPORT_DOGOVOR;1.DATE_SROK} >= " followed by the text
            ' FormatDateForCrystal returns for that box.
            S = S & " And {U_CRP_CHECK_SROK_IMPORT_DOGOVOR;1.DATE_SROK}" & _
                    " >= " & FormatDateForCrystal(txtDSROK_C.Text.Trim)
        End If
        If txtDSROK_PO.Text.Trim.Length <> 0 Then
            ' The upper bound is inclusive, like the lower one. Either bound can be used alone.
            S = S & " And {U_CRP_CHECK_SROK_IMPORT_DOGOVOR;1.DATE_SROK}" & _
                    " <= " & FormatDateForCrystal(txtDSROK_PO.Text.Trim)
        End If
        '=================================================================
    End Sub
    '==================================================================================
    Private Sub FillSelectionFormula_Export(ByRef S As String)
        ' Same construction as the import formula, but the fields point at the export command,
        ' U_CRP_CHECK_SROK_EXPORT_DOGOVOR.
        S = "1 = 1"
        '=================================================================
        If txtDSROK_C.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_CHECK_SROK_EXPORT_DOGOVOR;1.DATE_SROK}" & _
                    " >= " & FormatDateForCrystal(txtDSROK_C.Text.Trim)
        End If
        If txtDSROK_PO.Text.Trim.Length <> 0 Then
            S = S & " And {U_CRP_CHECK_SROK_EXPORT_DOGOVOR;1.DATE_SROK}" & _
                    " <= " & FormatDateForCrystal(txtDSROK_PO.Text.Trim)
        End If
        '=================================================================
    End Sub
    '=================================================================================
    Private Function Check() As Boolean
        ' The result stays False on every exit path except the one that sets it True below.
        Check = False
        ' The range test runs only when both end-date boxes are filled. A single bound, or none,
        ' always passes.
        If (txtDEND_C.Text.Trim.Length <> 0) And (txtDEND_PO.Text.Trim.Length <> 0) Then
            ' FormatDateForEqual turns both texts into comparable values, so a start later than
            ' the end jumps to the M1 error block.
            If (FormatDateForEqual(txtDEND_C.Text) > FormatDateForEqual(txtDEND_PO.Text)) Then
                GoTo M1
            End If
        End If
        '----------------------------------------------------------
        If (ChkImport.Checked = False) And (ChkExport.Checked = False) Then
            ' The date range is checked before the report kind, so a bad range is reported first
            ' even when no checkbox is ticked.
            Beep()
            '------------------------
            MsgBox("Укажите вид контроля: Импорт товаров и Импорт услуг " & _
                    " и/или  Экспорт товаров и Экспорт услуг.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            '------------------------
            ChkImport.Focus()
            ' Returns False with focus on the import checkbox so the user can tick a report kind.
            Exit Function
            '------------------------
        End If
        '------------------------
        Check = True
        ' Exits before the label so the success path does not fall into the M1 error block.
        Exit Function
        '------------------------
M1:     Beep()
        ' Reached only through GoTo M1. Check still returns False here.
        MsgBox("Неверный диапазон дат.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
        ' Focus goes back to the start of the range, the box most likely to hold the bad value.
        txtDEND_C.Focus()
        '------------------------
    End Function
    '=================================================================================
    Private Sub btnClose_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles btnClose.Click
        Me.Close()
    End Sub
    '=================================================================================
    Private Sub FrmContrSrokDogovor_KeyPress(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                    Handles MyBase.KeyPress
        ' Marks Enter (character 13) as handled at form level. The KeyDown handlers below use
        ' Enter to move focus.
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    '=================================================================================
    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.KeyEventArgs) _
                            Handles RadioBtnPrintWindow.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            ' After the output choice, Enter wraps focus back to the first filter, the resident
            ' combo.
            cmbResidents.Focus()
        End If
    End Sub
    '=================================================================================
    Private Sub RadioBtnPrintPrinter_KeyDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) _
                                Handles RadioBtnPrintPrinter.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub
    '=================================================================================
    Private Sub btnFindResident_Click(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles btnFindResident.Click
        ' Searches the resident combo through FindInCmb. The Boolean flag is True here and False
        ' for the contract search.
        FindInCmb(cmbResidents, True)
    End Sub
    '=================================================================================
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.KeyEventArgs) _
                            Handles cmbResidents.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            ' Enter walks the fixed order residents, then contracts, then the contract end-date
            ' start box.
            cmbDOGOVOR.Focus()
        End If
    End Sub
    '=================================================================================
    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.KeyEventArgs) _
                                    Handles cmbDOGOVOR.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            ' Goes to the end-date start box directly rather than by tab order.
            txtDEND_C.Focus()
        End If
    End Sub
    '=================================================================================
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles cmbResidents.SelectedIndexChanged

        ' Every change of resident, including the one made in Load, rebuilds the contract list.
        Fill_DOGOVOR_For_Otchet()

    End Sub
    '=================================================================================
    Private Sub Fill_DOGOVOR_For_Otchet()
        '--------------------------------------------------
        Dim Res As Integer
        ' Stays 0 unless a real resident is selected.
        Dim R_ID As Integer = 0
        ' A fixed group code passed to Read_DOGOVOR_For_Reports unchanged.
        Dim Str_GRP_OST_DOCS As String = "12349Z"
        '--------------------------------------------------
        cmbDOGOVOR.Items.Clear()
        ' The placeholder is restored first so that "all contracts" is the default whatever the
        ' resident.
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0
        '----------------------------------------
        If cmbResidents.SelectedIndex > 0 Then
            '----------------------------------------
            If cmbResidents.SelectedIndex > 0 Then
                ' Same minus-one offset into DS_Residents as in btnPrint.
                R_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")
            End If
            '----------------------------------------------------------------------------------
            Res = Read_DOGOVOR_For_Reports(cmbDOGOVOR, DS_DOG, R_ID, 0, Str_GRP_OST_DOCS)
            '-----------------
            If Res = 0 Then
                ' After a successful load, the placeholder stays selected, so the report covers
                ' all of this resident's contracts until one is picked.
                cmbDOGOVOR.SelectedIndex = 0
            Else
                ' On failure the list is emptied, placeholder included, so SelectedIndex becomes
                ' -1 and btnPrint sends DOG_ID 0.
                cmbDOGOVOR.Items.Clear()
            End If
        End If
        '-----------------
        If cmbDOGOVOR.Items.Count > 1 Then
            ' The search button is useful only when there is at least one real contract beyond the
            ' placeholder.
            btnFindDOGOVOR.Enabled = True
        Else
            btnFindDOGOVOR.Enabled = False
        End If
        '-------------------------------------
    End Sub
    '=================================================================================
    Private Sub btnFindDOGOVOR_Click(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles btnFindDOGOVOR.Click
        ' Same search helper, applied to the contract combo with the flag False.
        FindInCmb(cmbDOGOVOR, False)
    End Sub
    '=================================================================================
    Private Sub ChkImport_KeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) _
                        Handles ChkImport.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            ' Moves forward in tab order, tab stops only, into nested containers, and wraps after
            ' the last control.
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    '=================================================================================
    Private Sub ChkExport_KeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) _
                        Handles ChkExport.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
        '-----------------------------
    End Sub
    '=================================================================================
    Private Sub RadioBtnRaspred_All_KeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) _
                        Handles RadioBtnRaspred_All.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
        '-----------------------------
    End Sub
    '=================================================================================
    Private Sub RadioBtnRaspred_Not_KeyDown(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.KeyEventArgs) _
                            Handles RadioBtnRaspred_S_Ost.KeyDown
        ' Handles Enter for RadioBtnRaspred_S_Ost despite the method name. It moves to the next
        ' tab stop.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
        '-----------------------------
    End Sub
    '=================================================================================
    Private Sub RadioBtnSrok_All_KeyDown(ByVal sender As Object, _
                           ByVal e As System.Windows.Forms.KeyEventArgs) _
                           Handles RadioBtnSrok_All.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
        '-----------------------------
    End Sub
    '=================================================================================
    Private Sub RadioBtnSrok_Out_KeyDown(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.KeyEventArgs) _
                            Handles RadioBtnSrok_Out.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
        '-----------------------------
    End Sub
    '=================================================================================
    Private Sub txtDEND_C_KeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) _
                        Handles txtDEND_C.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If

    End Sub
    '=================================================================================
    Private Sub txtDEND_PO_KeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) _
                        Handles txtDEND_PO.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If

    End Sub
    '=================================================================================
    Private Sub txtDEND_C_TextChanged(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
                             Handles txtDEND_C.TextChanged

        ' Each text change passes through FiltrInputDate. The resulting text is what Check, DBEG
        ' and DEND read.
        FiltrInputDate(txtDEND_C)

    End Sub
    '=================================================================================
    Private Sub txtDEND_PO_TextChanged(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles txtDEND_PO.TextChanged

        FiltrInputDate(txtDEND_PO)

    End Sub
    '=================================================================================
    Private Sub txtDEND_C_LostFocus(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles txtDEND_C.LostFocus

        ' When focus leaves, the box is normalised by FormatInputDate before validation or
        ' printing reads it.
        FormatInputDate(txtDEND_C)

    End Sub
    '=================================================================================
    Private Sub txtDEND_PO_LostFocus(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles txtDEND_PO.LostFocus

        FormatInputDate(txtDEND_PO)

    End Sub
    '=================================================================================
    Private Sub RadioBtnRaspred_Bez_Ost_KeyDown(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.KeyEventArgs) _
                            Handles RadioBtnRaspred_Bez_Ost.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    '=================================================================================
    Private Sub txtDSROK_C_TextChanged(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles txtDSROK_C.TextChanged

        ' The term-date boxes get the same filtering as the end-date boxes. Their text feeds
        ' FormatDateForCrystal in the selection formulas.
        FiltrInputDate(txtDSROK_C)

    End Sub
    '=================================================================================
    Private Sub txtDSROK_PO_TextChanged(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles txtDSROK_PO.TextChanged

        FiltrInputDate(txtDSROK_PO)

    End Sub
    '=================================================================================
    Private Sub txtDSROK_C_LostFocus(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles txtDSROK_C.LostFocus

        ' Normalised on leaving the box, like the end-date fields.
        FormatInputDate(txtDSROK_C)

    End Sub
    '=================================================================================
    Private Sub txtDSROK_PO_LostFocus(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles txtDSROK_PO.LostFocus

        FormatInputDate(txtDSROK_PO)

    End Sub
    '=================================================================================
    Private Sub txtDSROK_C_KeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) _
                        Handles txtDSROK_C.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If

    End Sub
    '=================================================================================
    Private Sub txtDSROK_PO_KeyDown(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.KeyEventArgs) _
                        Handles txtDSROK_PO.KeyDown

        ' Enter in the last term box continues in tab order, the same as the other inputs.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If

    End Sub

End Class
End Namespace
