' Collects a date range, an optional resident, an optional passport and a set of violation types,
' then produces one report per checked type, either in its own viewer window or on the printer.
' The chosen filters are handed on through the shared fields, which btnPrint_Click sets before it
' calls any FrmReportViewer.Print_ routine. Resident and passport combos each start with an "all"
' entry, so item k corresponds to data row k-1. Choosing a resident reloads the passport combo and
' its parallel ID combo through the U_PS_SELECT stored procedure. Check must pass before anything
' is printed.
Namespace VELVATIX
Public Class FrmViol
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are shared, so their values can be read outside this form instance. 0 means no filter,
    ''' which is the value when "all" is selected.
    ''' </summary>
    Public Shared Viol_RESIDENT_ID As Integer = 0
    Public Shared Viol_PS_ID As Integer = 0

    ''' <summary>
    ''' Holds the rows behind cmbResidents. Combo item 0 is the "all" entry, so combo item k reads
    ''' row k-1.
    ''' </summary>
    Dim DS_Residents As DataSet = New DataSet
    ''' <summary>
    ''' Filled by Read_PS_By_Resident_ID. Its rows feed cmbPS with passport numbers and cmbPS_ID
    ''' with the matching IDs, in the same order.
    ''' </summary>
    Dim DS_PS As DataSet = New DataSet

    ''' <summary>
    ''' Set from the text boxes in btnPrint_Click each time a report is requested, and kept until
    ''' the next request.
    ''' </summary>
    Public Shared DBEG As Date, DEND As Date

    Private Sub FrmViol_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The default range is the last twelve months, ending today.
        tbBEG.Text = Format(Now.AddMonths(-12), "dd.MM.yyyy")
        tbEND.Text = Format(Now, "dd.MM.yyyy")

        '-------------------------------------------------------
        cmbResidents.Items.Clear()

        ' The "all" entry is added before Read_Residents fills the list, so the dataset rows map
        ' to combo index minus one.
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        ' A result of 0 means success: "all" is selected and the passport list is reduced to its
        ' own "all" entry. Any other code empties the resident list completely.
        Select Case Read_Residents(cmbResidents, DS_Residents)
            Case 0 : cmbResidents.SelectedIndex = 0
                cmbPS.Items.Clear() : cmbPS_ID.Items.Clear()
                cmbPS_ID.Text = ""
                cmbPS.Items.Add("< все >") : cmbPS.SelectedIndex = 0
            Case Else : cmbResidents.Items.Clear()
        End Select

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim PrintStyle As Integer = 0 '0-Экран, 1-Принтер
        ' Each viewer window opens 20 pixels further down and right than the one before. With two
        ' checked types, the windows open at (120,120) and (140,140).
        Dim PosX As Integer = 100

        ' Check shows its own message and moves focus, so the caller just stops here.
        If Not (Check()) Then Exit Sub

        ' The dates are stored in the shared fields before any report routine runs.
        DBEG = FormatDateForCrystalReports(tbBEG.Text.Trim)
        DEND = FormatDateForCrystalReports(tbEND.Text.Trim)

        '----------------------------------------------------------------------
        Viol_RESIDENT_ID = 0
        ' Empty text or index 0 ("all") leave the value at 0. Index k reads RESIDENT_ID from
        ' dataset row k-1.
        If cmbResidents.Text.Trim.Length <> 0 Then
            If cmbResidents.SelectedIndex > 0 Then
                Viol_RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            End If
        End If

        ' cmbPS_ID follows cmbPS through cmbPS_SelectedIndexChanged, so its Text is the PS_ID of
        ' the chosen passport. The Text is converted implicitly to Integer.
        Viol_PS_ID = 0
        If cmbPS.SelectedIndex > 0 Then
            Viol_PS_ID = cmbPS_ID.Text
        End If

        ' If neither radio button is checked, PrintStyle stays 0 and output goes to the screen.
        If RadioBtnPrintWindow.Checked = True Then PrintStyle = 0
        If RadioBtnPrintPrinter.Checked = True Then PrintStyle = 1


        ' Each checked type follows the same pattern. For screen output, a new viewer is opened at
        ' the next offset and titled with the check box caption. Then the shared Print_ routine
        ' for that type runs with PrintStyle. The types are handled in the fixed order below.
        If Chk117_1_3.Checked = True Then
            If PrintStyle = 0 Then
                PosX = PosX + 20
                Dim FViewer As FrmReportViewer = New FrmReportViewer
                FViewer.StartPosition = FormStartPosition.Manual
                FViewer.Location = New Point(PosX, PosX)
                FViewer.Text = "Нарушения " & Chk117_1_3.Text.Trim
                FViewer.Show()
            End If
            ' The report routine is called after the viewer has been shown.
            FrmReportViewer.Print_Viol_117_1_3(PrintStyle)
        End If

        If Chk258_2_4.Checked = True Then
            If PrintStyle = 0 Then
                PosX = PosX + 20
                Dim FViewer As FrmReportViewer = New FrmReportViewer
                FViewer.StartPosition = FormStartPosition.Manual
                FViewer.Location = New Point(PosX, PosX)
                FViewer.Text = "Нарушения " & Chk258_2_4.Text.Trim
                FViewer.Show()
            End If
            FrmReportViewer.Print_Viol_258_2_4(PrintStyle)
        End If

        If Chk258_2_7.Checked = True Then
            If PrintStyle = 0 Then
                PosX = PosX + 20
                Dim FViewer As FrmReportViewer = New FrmReportViewer
                FViewer.StartPosition = FormStartPosition.Manual
                FViewer.Location = New Point(PosX, PosX)
                FViewer.Text = "Нарушения " & Chk258_2_7.Text.Trim
                FViewer.Show()
            End If
            FrmReportViewer.Print_Viol_258_2_7(PrintStyle)
        End If

        If Chk117_4_10.Checked = True Then
            If PrintStyle = 0 Then
                PosX = PosX + 20
                Dim FViewer As FrmReportViewer = New FrmReportViewer
                FViewer.StartPosition = FormStartPosition.Manual
                FViewer.Location = New Point(PosX, PosX)
                FViewer.Text = "Нарушения " & Chk117_4_10.Text.Trim
                FViewer.Show()
            End If
            FrmReportViewer.Print_Viol_117_4_10(PrintStyle)
        End If

        If Chk117_3_14.Checked = True Then
            If PrintStyle = 0 Then
                PosX = PosX + 20
                Dim FViewer As FrmReportViewer = New FrmReportViewer
                FViewer.StartPosition = FormStartPosition.Manual
                FViewer.Location = New Point(PosX, PosX)
                FViewer.Text = "Нарушения " & Chk117_3_14.Text.Trim
                FViewer.Show()
            End If
            FrmReportViewer.Print_Viol_117_3_14(PrintStyle)
        End If

    End Sub

    ''' <summary>
    ''' Returns False at the first failing rule, after a beep, a message and moving focus to the
    ''' offending control. The rules are checked in this order: start date given, end date given,
    ''' start not after end, at least one violation type checked.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If tbBEG.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите дату начала диапазона.", MsgBoxStyle.Exclamation, Me.Text)
            tbBEG.Focus()
            Exit Function
        End If

        If tbEND.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Укажите дату окончания диапазона.", MsgBoxStyle.Exclamation, Me.Text)
            tbEND.Focus()
            Exit Function
        End If

        If tbBEG.Text.Trim.Length <> 0 And tbEND.Text.Trim.Length <> 0 Then
            ' Only a start later than the end is rejected, so a single-day range is accepted.
            If FormatDateForEqual(tbBEG.Text) > FormatDateForEqual(tbEND.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
                tbBEG.Focus()
                Exit Function
            End If
        End If

        ' At least one of the five report check boxes must be ticked, otherwise btnPrint_Click
        ' would produce nothing.
        If Chk117_1_3.Checked = False And Chk117_3_14.Checked = False And Chk117_4_10.Checked = False And Chk258_2_4.Checked = False And Chk258_2_7.Checked = False Then
            Beep()
            MsgBox("Не указан вид нарушения.", MsgBoxStyle.Exclamation, Me.Text)
            Chk117_1_3.Focus()
            Exit Function
        End If


        Check = True
    End Function

    ''' <summary>
    ''' FiltrInputDate is applied on every text change, and FormatInputDate on leaving the box.
    ''' </summary>
    Private Sub tbBEG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBEG.TextChanged
        FiltrInputDate(tbBEG)
    End Sub
    Private Sub tbBEG_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBEG.LostFocus
        FormatInputDate(tbBEG)
    End Sub

    Private Sub tbEND_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbEND.TextChanged
        FiltrInputDate(tbEND)
    End Sub
    Private Sub tbEND_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbEND.LostFocus
        FormatInputDate(tbEND)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmViol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Enter is consumed at form level. Moving on with Enter is handled by the KeyDown handlers
        ' below.
        If CStr(e.KeyChar) = vbCr Then e.Handled = True
    End Sub

    Private Sub tbBEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbBEG.KeyDown
        ' Enter moves to the next control in tab order and wraps around at the end.
        If e.KeyCode = Keys.Enter Then e.Handled = True : Call Me.SelectNextControl(sender, True, True, True, True)
    End Sub
    Private Sub tbEND_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbEND.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : Call Me.SelectNextControl(sender, True, True, True, True)
    End Sub
    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintWindow.KeyDown
        ' From either output option, Enter goes back to the start date, which closes the keyboard
        ' loop.
        If e.KeyCode = Keys.Enter Then e.Handled = True : tbBEG.Focus()
    End Sub
    Private Sub RadioBtnPrintPrinter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintPrinter.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : tbBEG.Focus()
    End Sub

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        FindInCmb(cmbResidents, True) ' отбор участников ВЭД
    End Sub
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        ' The Enter chain runs from resident to passport to the first violation check box.
        If e.KeyCode = Keys.Enter Then e.Handled = True : cmbPS.Focus()
    End Sub
    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : Chk117_1_3.Focus()
    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        ' Any real resident rebuilds the passport list, starting from a lone "all" entry.
        If cmbResidents.SelectedIndex > 0 Then
            cmbPS.Items.Clear()
            cmbPS_ID.Items.Clear()
            cmbPS_ID.Text = ""
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0

            ' For a non-positive RESIDENT_ID, the passport list is emptied without an "all" entry.
            ' Exit Sub then skips the btnFindPS update, so the button keeps its previous state.
            If DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID") > 0 Then
                ' Result 0 keeps "all" selected. Result 8 (no passports) or 16 (error) empties
                ' both lists, removing "all" as well.
                Select Case Read_PS_By_Resident_ID(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"))
                    Case 0 : cmbPS.SelectedIndex = 0
                    Case Else : cmbPS.Items.Clear() : cmbPS_ID.Items.Clear() : cmbPS_ID.Text = ""
                End Select
            Else
                cmbPS.Items.Clear()
                cmbPS_ID.Items.Clear()
                cmbPS_ID.Text = ""
                Exit Sub
            End If

        Else
            cmbPS.Items.Clear()
            cmbPS_ID.Items.Clear()
            cmbPS_ID.Text = ""
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0
        End If

        ' Search is enabled only when the list holds at least one real passport besides "all".
        If cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Appends to lists the caller has already primed with "all", so cmbPS_ID index i matches cmbPS
    ''' index i+1. For pRESIDENT_ID &lt;= 0, it clears both lists and returns the default 0.
    ''' </summary>
    Private Function Read_PS_By_Resident_ID(ByVal pRESIDENT_ID As Integer) As Integer
        'Return Value 0 - OK
        '            8 - нет паспортов сделки для указанного участника ВЭД
        'Return Value 16 - Ошибка при выполнении хранимой процедуры U_PS_SELECT

        If pRESIDENT_ID <= 0 Then cmbPS.Items.Clear() : cmbPS_ID.Items.Clear() : cmbPS_ID.Text = "" : Exit Function

        Dim DAdap As System.Data.SqlClient.SqlDataAdapter
        Dim i As Integer

        Try
            ' The resident ID is passed as a SQL parameter instead of being joined into the
            ' command text.
            DAdap = New System.Data.SqlClient.SqlDataAdapter("EXECUTE U_PS_SELECT @RESIDENT_ID = @pRESIDENT_ID", gConString)
            DAdap.SelectCommand.Parameters.AddWithValue("@pRESIDENT_ID", pRESIDENT_ID)
            ' DS_PS is cleared so rows from the previous resident are not mixed with the new ones.
            DS_PS.Clear()
            DAdap.Fill(DS_PS)

            ' An empty result returns 8 and adds nothing, but the Finally block still runs.
            If DS_PS.Tables(0).Rows.Count <= 0 Then Read_PS_By_Resident_ID = 8 : Exit Function

            For i = 0 To DS_PS.Tables(0).Rows.Count - 1
                cmbPS.Items.Add(DS_PS.Tables(0).Rows(i).Item("N_PS"))
                cmbPS_ID.Items.Add(DS_PS.Tables(0).Rows(i).Item("PS_ID"))
            Next

            Return (0) 'OK

        Catch ex As Exception
            Read_PS_By_Resident_ID = 16
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT: " & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            ' The shared connection is closed on every exit path: success, the empty-result return
            ' and the error.
            gConString.Close()
        End Try
    End Function

    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        FindInCmb(cmbPS, False) 'отбор паспортов сделки
    End Sub
    Private Sub cmbPS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPS.SelectedIndexChanged
        ' Shifts the index by one. "All" at index 0 gives -1, so no ID is selected. Passport k
        ' selects ID k-1.
        cmbPS_ID.SelectedIndex = cmbPS.SelectedIndex - 1
    End Sub

    Private Sub Chk117_1_3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Chk117_1_3.KeyDown
        ' On each violation check box, Enter moves to the next control in tab order.
        If e.KeyCode = Keys.Enter Then e.Handled = True : Call Me.SelectNextControl(sender, True, True, True, True)
    End Sub
    Private Sub Chk117_3_14_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Chk117_3_14.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : Call Me.SelectNextControl(sender, True, True, True, True)
    End Sub
    Private Sub Chk258_2_4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Chk258_2_4.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : Call Me.SelectNextControl(sender, True, True, True, True)
    End Sub
    Private Sub Chk258_2_7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Chk258_2_7.KeyDown
        If e.KeyCode = Keys.Enter Then e.Handled = True : Call Me.SelectNextControl(sender, True, True, True, True)
    End Sub


End Class
End Namespace
