' Drives a report-criteria form: on load it fills a list of residents, and choosing a resident
' reloads the contract list for that resident. Clicking Print validates the two date ranges and
' the report choice in Check, then copies the selections into the Shared fields. It then builds a
' report selection string for each report and calls the FrmReportViewer print routines, for one or
' both reports. Enter-key handlers move focus through the inputs in order, and date boxes are
' filtered as typed and reformatted on leaving.
Namespace VELVATIX
Public Class FrmContrD_OZHID

    ''' <summary>
    ''' Filter values published as Shared members; btnPrint_Click resets and refills every one of
    ''' them just before the report routines are called, so they always reflect the last Print
    ''' click. Zero means no resident or contract filter, and empty strings mean an open date bound.
    ''' </summary>
    Public Shared RESIDENT_ID As Integer = 0
    Public Shared DOG_ID As Integer = 0
    Public Shared D_END_BEG As String = ""
    Public Shared D_END_END As String = ""
    Public Shared D_OZHID_BEG As String = ""
    Public Shared D_OZHID_END As String = ""
    ''' <summary>
    ''' -1 when neither the overdue nor the on-time option is checked, 1 for RadioBtnSrok_Out and 0
    ''' for RadioBtnSrok_WithOut.
    ''' </summary>
    Public Shared PRIZ_NARUSH As Integer = -1

    ''' <summary>
    ''' Row n of table 0 matches combo item n+1, because item 0 is always the "&lt; все &gt;" (all)
    ''' placeholder added before the rows are read.
    ''' </summary>
    Private DS_Residents As DataSet = New DataSet
    Private DS_DOG As DataSet = New DataSet

    Private Sub FrmContrD_OZHID_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RC As Integer

        ' The placeholder goes in first so that the loaded rows line up with DataSet rows at an
        ' offset of one.
        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")

        DS_Residents.Clear()

        ' A nonzero return code is treated as a failed read; the list is then emptied entirely,
        ' placeholder included, and the contract list is left untouched.
        RC = Read_Residents(cmbResidents, DS_Residents)
        If RC <> 0 Then
            cmbResidents.Items.Clear()
            Exit Sub
        Else
            ' Selecting index 0 raises SelectedIndexChanged, which already runs
            ' Fill_DOGOVOR_For_Otchet; the next three lines then put the contract list into the
            ' same placeholder-only state.
            cmbResidents.SelectedIndex = 0
        End If

        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0

    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim fPrint_Oplata As FrmReportViewer
        Dim fCheck_D_OZHID_PD As FrmReportViewer

        Dim PrintType As Integer = 0
        Dim Hor As Integer = 100
        Dim S1, S2 As String

        S1 = ""
        S2 = ""

        ' Nothing is assigned or printed unless validation passes, so the Shared filters keep
        ' their previous values after a rejected click.
        If Check() Then

            RESIDENT_ID = 0
            If cmbResidents.Text.Trim.Length > 0 Then
                If cmbResidents.SelectedIndex > 0 Then
                    ' Subtract one for the placeholder: SelectedIndex 3 reads Rows(2). Index 0
                    ' (all) or -1 (typed text with no match) leaves RESIDENT_ID at 0.
                    RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
                End If
            End If

            DOG_ID = 0
            If cmbDOGOVOR.SelectedIndex > 0 Then
                ' Same offset against DS_DOG, which Fill_DOGOVOR_For_Otchet filled for the
                ' selected resident.
                DOG_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("DOG_ID")
            End If

            D_END_BEG = txtDEND_C.Text.Trim
            D_END_END = txtDEND_PO.Text.Trim

            D_OZHID_BEG = txtD_OZHID_C.Text.Trim
            D_OZHID_END = txtD_OZHID_PO.Text.Trim

            ' Defaults to -1 so that any third option, such as RadioBtnSrok_All, means no
            ' restriction.
            PRIZ_NARUSH = -1
            If RadioBtnSrok_Out.Checked Then PRIZ_NARUSH = 1
            If RadioBtnSrok_WithOut.Checked Then PRIZ_NARUSH = 0

            ' S1 applies to the payments report and S2 to the confirming-documents report; both
            ' test the SUM_OST field, with > 0.00 keeping rows that have a balance and = 0.00
            ' keeping fully settled rows. Empty strings apply no extra filter.
            If RadioBtnRaspred_All.Checked Then
                S1 = ""
                S2 = ""
            End If

            If RadioBtnRaspred_S_Ost.Checked Then
                S1 = "{U_CRP_CHECK_D_OZHID_OPLATA;1.SUM_OST} > 0.00"
                S2 = "{U_CRP_CHECK_D_OZHID_SPR_CONFIRM;1.SUM_OST} > 0.00"
            End If

            If RadioBtnRaspred_Bez_Ost.Checked Then
                S1 = "{U_CRP_CHECK_D_OZHID_OPLATA;1.SUM_OST} = 0.00"
                S2 = "{U_CRP_CHECK_D_OZHID_SPR_CONFIRM;1.SUM_OST} = 0.00"
            End If

            ' 0 shows the report in a window and 1 sends it to the printer; 0 remains the default
            ' if neither button is checked.
            If RadioBtnPrintWindow.Checked Then PrintType = 0
            If RadioBtnPrintPrinter.Checked Then PrintType = 1


            If ChkOPLATA.Checked Then
                ' Each window opened raises Hor by 20, so the windows cascade: with both reports
                ' chosen, the first opens at (120,120) and the second at (140,140).
                If PrintType = 0 Then
                    Hor = Hor + 20
                    fPrint_Oplata = New FrmReportViewer
                    fPrint_Oplata.StartPosition = System.Windows.Forms.FormStartPosition.Manual
                    fPrint_Oplata.Location = New System.Drawing.Point(Hor, Hor)
                    fPrint_Oplata.Text = Me.Text & ": по Платежами"
                    fPrint_Oplata.Show()
                End If
                ' The Shared print routine is called whether or not a window was opened; only
                ' PrintType and the selection string are passed, so the other filters travel
                ' through this form's Shared fields.
                FrmReportViewer.Print_Contr_D_OZHID_OPLATA(PrintType, S1)

            End If

            If ChkSPR_CONFIRM.Checked Then
                If PrintType = 0 Then
                    Hor = Hor + 20
                    fCheck_D_OZHID_PD = New FrmReportViewer
                    fCheck_D_OZHID_PD.StartPosition = System.Windows.Forms.FormStartPosition.Manual
                    fCheck_D_OZHID_PD.Location = New System.Drawing.Point(Hor, Hor)
                    fCheck_D_OZHID_PD.Text = Me.Text & ": по Подтверждающим документам"
                    fCheck_D_OZHID_PD.Show()

                End If
                FrmReportViewer.Print_Contr_D_OZHID_PD(PrintType, S2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the ByRef argument with "1 = 1", a condition that is always true and so selects every
    ''' row.
    ''' </summary>
    Private Sub FillSelectionFormula_OPLATA(ByRef S As String)

        S = "1 = 1"

    End Sub

    Private Sub FillSelectionFormula_PD(ByRef S As String)

        S = "1 = 1"

    End Sub

    ''' <summary>
    ''' Returns True only when each date range that has both ends filled runs forward and at least
    ''' one report type is checked. A range with either end blank is not compared. On the first
    ''' failure it beeps, shows a warning (style 48, the exclamation icon), focuses the offending
    ''' control and returns False.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If txtDEND_C.Text.Trim.Length > 0 And txtDEND_PO.Text.Trim.Length > 0 Then
            ' Both texts go through FormatDateForEqual so they compare as comparable values rather
            ' than as raw input; for example, a start after its end is rejected.
            If FormatDateForEqual(txtDEND_C.Text) > FormatDateForEqual(txtDEND_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", 48, Me.Text)
                txtDEND_C.Focus()
                Exit Function
            End If
        End If

        If txtD_OZHID_C.Text.Trim.Length > 0 And txtD_OZHID_PO.Text.Trim.Length > 0 Then
            If FormatDateForEqual(txtD_OZHID_C.Text) > FormatDateForEqual(txtD_OZHID_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", 48, Me.Text)
                txtD_OZHID_C.Focus()
                Exit Function
            End If
        End If

        ' At least one of the payments or confirming-documents reports must be chosen, otherwise
        ' Print would do nothing.
        If ChkOPLATA.Checked = False And ChkSPR_CONFIRM.Checked = False Then
            Beep()
            MsgBox("Укажите вид контроля: по Платежам и/или по Подтверждающим документам.", 48, Me.Text)
            ChkOPLATA.Focus()
            Exit Function
        End If

        Check = True

    End Function

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmContrD_OZHID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks the Enter character as handled when it reaches this form-level handler; focus
        ' movement on Enter is done by the KeyDown handlers below.
        If CStr(e.KeyChar) = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The print-destination buttons come last in the Enter sequence, so Enter there wraps focus
    ''' back to the first input, the resident list.
    ''' </summary>
    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintWindow.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    Private Sub RadioBtnPrintPrinter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintPrinter.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    Private Sub btnFindResident_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        VELVATIX.REFRESH.FindInCmb(cmbResidents, True)
    End Sub

    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbDOGOVOR.Focus()
        End If
    End Sub

    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDOGOVOR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtDEND_C.Focus()
        End If
    End Sub
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Call Fill_DOGOVOR_For_Otchet()
    End Sub
    ''' <summary>
    ''' Resets the contract list to the lone placeholder and, only for a specific resident, reloads
    ''' it from Read_DOGOVOR_For_Reports into DS_DOG, passing the resident id, 0 and the TYPE_IS_GTD
    ''' code. With "all" selected, the list keeps only the placeholder, so DOG_ID stays 0 when
    ''' printing.
    ''' </summary>
    Private Sub Fill_DOGOVOR_For_Otchet()
        Dim RES_ID As Integer = 0
        Dim RC As Integer
        Dim TYPE_IS_GTD As String = "12349Z"

        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0

        If cmbResidents.SelectedIndex > 0 Then
            If cmbResidents.SelectedIndex > 0 Then
                RES_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            End If

            RC = Read_DOGOVOR_For_Reports(cmbDOGOVOR, Me.DS_DOG, RES_ID, 0, TYPE_IS_GTD)
            ' On success the placeholder is reselected; on a nonzero code the list is emptied
            ' completely, leaving no item to select.
            If RC = 0 Then
                cmbDOGOVOR.SelectedIndex = 0
            Else
                cmbDOGOVOR.Items.Clear()
            End If
        End If

        ' The search button is useful only when at least one real contract follows the
        ' placeholder, i.e. Count of 2 or more.
        If cmbDOGOVOR.Items.Count > 1 Then
            Me.btnFindDOGOVOR.Enabled = True
        Else
            Me.btnFindDOGOVOR.Enabled = False
        End If

    End Sub


    Private Sub btnFindDOGOVOR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        VELVATIX.REFRESH.FindInCmb(cmbDOGOVOR, False)
    End Sub

    Private Sub ChkImport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkOPLATA.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Moves forward to the next tab-stop control, searching nested containers and wrapping
            ' past the last control; the other Enter handlers that follow do the same.
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub ChkExport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkSPR_CONFIRM.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same Enter pattern but has no Handles clause, so it runs only if attached
    ''' elsewhere.
    ''' </summary>
    Private Sub RadioBtnRaspred_All_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub RadioBtnRaspred_Not_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub RadioBtnSrok_All_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnSrok_All.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub RadioBtnSrok_Out_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnSrok_Out.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtDEND_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub txtDEND_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' Each date box is filtered through FiltrInputDate on every text change and formatted by
    ''' FormatInputDate when it loses focus, which is the text that Check later compares.
    ''' </summary>
    Private Sub txtDEND_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.TextChanged
        FiltrInputDate(txtDEND_C)
    End Sub
    Private Sub txtDEND_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.TextChanged
        FiltrInputDate(txtDEND_PO)
    End Sub
    Private Sub txtDEND_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.LostFocus
        FormatInputDate(txtDEND_C)
    End Sub
    Private Sub txtDEND_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.LostFocus
        FormatInputDate(txtDEND_PO)
    End Sub

    Private Sub RadioBtnRaspred_Bez_Ost_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtD_OZHID_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_OZHID_C.TextChanged
        FiltrInputDate(txtD_OZHID_C)
    End Sub
    Private Sub txtD_OZHID_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_OZHID_PO.TextChanged
        FiltrInputDate(txtD_OZHID_PO)
    End Sub
    Private Sub txtD_OZHID_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_OZHID_C.LostFocus
        FormatInputDate(txtD_OZHID_C)
    End Sub
    Private Sub txtD_OZHID_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_OZHID_PO.LostFocus
        FormatInputDate(txtD_OZHID_PO)
    End Sub
    ''' <summary>
    ''' Enter on either bound of the second date range moves on to the next control, like the first
    ''' range.
    ''' </summary>
    Private Sub txtDSROK_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtD_OZHID_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub txtDSROK_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtD_OZHID_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnRaspred_All_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnRaspred_All.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnRaspred_S_Ost_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnRaspred_S_Ost.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnRaspred_Bez_Ost_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnRaspred_Bez_Ost.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

End Class
End Namespace
