' A warning-report form: the user picks a resident and optionally one of its PS entries, ticks one
' or more violation kinds, and sends each ticked report either to a new viewer window or to the
' printer. Residents come from VK.Read_Residents into DS_Residents. PS entries come from the
' U_PS_SELECT stored procedure into DS_PS. Both combos put an "< все >" item at index 0, so a data
' row is found at combo index minus one. The chosen IDs are placed in shared fields just before
' the shared FrmReportViewer print methods run, and 0 means no specific choice.
Namespace VELVATIX
Public Class FrmWarn

#Region " Код, созданный конструктором форм Windows "

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

    End Sub

#End Region

#Region " My Varieables "


    ''' <summary>
    ''' Rows here line up with cmbResidents items after the "&lt; все &gt;" entry, so row n belongs
    ''' to combo index n + 1.
    ''' </summary>
    Private DS_Residents As New DataSet
    Private DS_PS As New DataSet

    ''' <summary>
    ''' Shared, so they can be read outside this form instance; btnPrint_Click resets both to 0 and
    ''' refills them on every click before any print call.
    ''' </summary>
    Public Shared Warn_RESIDENT_ID As Integer = 0
    Public Shared Warn_PS_ID As Integer = 0
#End Region

#Region " My Procedures "

    Private Sub FrmWarn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        ' A nonzero result from Read_Residents empties the resident combo and skips the PS setup,
        ' leaving the form without a usable resident list.
        Select Case VK.Read_Residents(cmbResidents, DS_Residents)
            Case 0
                cmbResidents.SelectedIndex = 0
                '
                cmbPS.Items.Clear()
                cmbPS_ID.Items.Clear()
                cmbPS_ID.Text = ""
                cmbPS.Items.Add("< все >")
                cmbPS.SelectedIndex = 0
                ' Once today's date is on or after the fixed cutoff, these two violation kinds are
                ' unchecked and hidden, so neither Check nor btnPrint_Click can see them ticked.
                If FormatDateForEqual("01.10.2012".Trim) <= FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                    Chk258_2_7.Checked = False
                    Chk258_2_7.Visible = False
                    '
                    Chk117_4_10.Checked = False
                    Chk117_4_10.Visible = False
                End If
            Case Else
                cmbResidents.Items.Clear()
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' _Print is 0 for window output and 1 for printer output. _i_form starts at 100 and grows by
    ''' 20 for each window opened, so the first viewer opens at (120,120), the second at (140,140),
    ''' and so on, cascading rather than overlapping.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim _Print As Integer = 0
        Dim _i_form As Integer = 100
        Dim _frm As FrmReportViewer
        If Check() = True Then
            Warn_RESIDENT_ID = 0
            If cmbResidents.Text.Trim.Length <> 0 Then
                ' Only a real resident (index 1 or more) yields an ID. Index 0, "< все >", keeps
                ' Warn_RESIDENT_ID at 0.
                If cmbResidents.SelectedIndex > 0 Then Warn_RESIDENT_ID = CType(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"), Integer)
            End If
            '
            Warn_PS_ID = 0
            If cmbPS.SelectedIndex > 0 Then
                ' Relies on cmbPS_SelectedIndexChanged having moved cmbPS_ID to the matching ID,
                ' so its Text holds the PS_ID of the chosen PS.
                Warn_PS_ID = CType(cmbPS_ID.Text, Integer)
            End If
            '
            If Me.RadioBtnPrintWindow.Checked = True Then
                ' If neither radio button is checked, _Print keeps its initial 0 and window output
                ' is used.
                _Print = 0
            End If
            If Me.RadioBtnPrintPrinter.Checked = True Then
                _Print = 1
            End If
            '
            If Chk117_1_3.Checked = True Then
                ' In window mode a viewer is opened before the shared print method is called; in
                ' printer mode only the print method runs. The four kinds are handled
                ' independently in this fixed order, so several can be produced in one click.
                If _Print = 0 Then
                    _i_form = _i_form + 20
                    _frm = New FrmReportViewer
                    _frm.StartPosition = FormStartPosition.Manual
                    _frm.Location = New System.Drawing.Point(_i_form, _i_form)
                    _frm.Text = "Предупреждение нарушений " + Chk117_1_3.Text.Trim
                    _frm.Show()
                End If
                FrmReportViewer.Print_Warn_117_1_3(_Print)
            End If
            If Chk258_2_4.Checked = True Then
                If _Print = 0 Then
                    _i_form = _i_form + 20
                    _frm = New FrmReportViewer
                    _frm.StartPosition = FormStartPosition.Manual
                    _frm.Location = New System.Drawing.Point(_i_form, _i_form)
                    _frm.Text = "Предупреждение нарушений " + Chk258_2_4.Text.Trim
                    _frm.Show()
                End If
                FrmReportViewer.Print_Warn_258_2_4(_Print)
            End If
            If Chk258_2_7.Checked = True Then
                If _Print = 0 Then
                    _i_form = _i_form + 20
                    _frm = New FrmReportViewer
                    _frm.StartPosition = FormStartPosition.Manual
                    _frm.Location = New System.Drawing.Point(_i_form, _i_form)
                    _frm.Text = "Предупреждение нарушений " + Chk258_2_7.Text.Trim
                    _frm.Show()
                End If
                FrmReportViewer.Print_Warn_258_2_7(_Print)
            End If
            If Chk117_4_10.Checked = True Then
                If _Print = 0 Then
                    _i_form = _i_form + 20
                    _frm = New FrmReportViewer
                    _frm.StartPosition = FormStartPosition.Manual
                    _frm.Location = New System.Drawing.Point(_i_form, _i_form)
                    _frm.Text = "Предупреждение нарушений " + Chk117_4_10.Text.Trim
                    _frm.Show()
                End If
                FrmReportViewer.Print_Warn_117_4_10(_Print)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False, beeps, warns and focuses the first checkbox when no violation kind is ticked;
    ''' otherwise returns True and printing proceeds.
    ''' </summary>
    Private Function Check() As Boolean
        Dim _ret As Boolean = False
        If (Chk117_1_3.Checked = False And Chk117_4_10.Checked = False And Chk258_2_4.Checked = False And Chk258_2_7.Checked = False) Then
            Beep()
            MsgBox("Не указан вид нарушения.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Chk117_1_3.Focus()
            Return _ret
        End If
        '
        _ret = True
        Return _ret
    End Function
#End Region
    '
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmWarn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks Enter as handled so the Enter character goes no further.
        If CStr(e.KeyChar) = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintWindow.KeyDown
        ' Enter moves focus along a fixed chain: radio button, resident combo, PS combo, first
        ' checkbox, then tab order.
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
        Call FindInCmb(cmbResidents, True)
    End Sub

    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbPS.Focus()
        End If
    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Chk117_1_3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Choosing a resident rebuilds the PS list as "&lt; все &gt;" plus that resident's PS entries.
    ''' A non-positive resident ID, or a nonzero result from Read_PS_By_Resident_ID, leaves both PS
    ''' combos empty. Index 0 resets the list to "&lt; все &gt;" alone.
    ''' </summary>
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Dim _result As Integer = 0
        If cmbResidents.SelectedIndex > 0 Then
            cmbPS.Items.Clear()
            cmbPS_ID.Items.Clear()
            cmbPS_ID.Text = ""
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0
            If CType(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"), Integer) > 0 Then
                _result = Read_PS_By_Resident_ID(CType(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"), Integer))
            Else
                Me.cmbPS.Items.Clear()
                cmbPS_ID.Items.Clear()
                cmbPS_ID.Text = ""
                Exit Sub
            End If
            If _result = 0 Then
                Me.cmbPS.SelectedIndex = 0
            Else
                Me.cmbPS.Items.Clear()
                cmbPS_ID.Items.Clear()
                cmbPS_ID.Text = ""
            End If
        Else
            cmbPS.Items.Clear()
            cmbPS_ID.Items.Clear()
            cmbPS_ID.Text = ""
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0
        End If
        ' The PS search button is enabled only when at least one real PS follows the "< все >"
        ' item.
        If Me.cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 when rows were loaded, 8 when the procedure returned no rows, and 16 after showing
    ''' the error message on an exception. A non-positive ID clears the PS combos and returns 0. The
    ''' Finally block closes gConString even when Return leaves the Try early.
    ''' </summary>
    Private Function Read_PS_By_Resident_ID(ByVal pRESIDENT_ID As Integer) As Integer
        Dim _Result As Integer = 0

        If pRESIDENT_ID > 0 Then
            '
            Try
                Dim SqlDataAdapter As New System.Data.SqlClient.SqlDataAdapter("U_PS_SELECT", gConString)
                SqlDataAdapter.SelectCommand.CommandType = CommandType.StoredProcedure
                SqlDataAdapter.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", pRESIDENT_ID)

                ' Clearing first stops rows from an earlier resident from piling up in DS_PS on
                ' each new selection.
                DS_PS.Clear()
                SqlDataAdapter.Fill(DS_PS)
                If DS_PS.Tables(0).Rows.Count <= 0 Then
                    '
                    Return 8
                Else
                    ' Names go to cmbPS and IDs to cmbPS_ID in the same order. With three rows,
                    ' cmbPS holds four items ("< все >" plus three) and cmbPS_ID holds three, so
                    ' cmbPS index i matches cmbPS_ID index i - 1.
                    For _i_row As Integer = 0 To (DS_PS.Tables(0).Rows.Count - 1)
                        cmbPS.Items.Add(DS_PS.Tables(0).Rows(_i_row).Item("N_PS"))
                        cmbPS_ID.Items.Add(DS_PS.Tables(0).Rows(_i_row).Item("PS_ID"))
                    Next

                End If
                Return 0
            Catch eX As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT: " + vbCrLf + eX.Message.ToString, "Сообщение об ошибке")
                Return 16
            Finally
                gConString.Close()
            End Try
        Else
            Me.cmbPS.Items.Clear()
            cmbPS_ID.Items.Clear()
            cmbPS_ID.Text = ""
        End If
        '
        Return _Result
    End Function

    Private Sub btnFindPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        Call FindInCmb(cmbPS, False)
    End Sub

    Private Sub cmbPS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPS.SelectedIndexChanged
        ' Keeps the hidden ID combo in step with the visible one. Selecting PS index 2 selects ID
        ' index 1, and selecting "< все >" gives -1, which clears the ID combo's selection.
        cmbPS_ID.SelectedIndex = cmbPS.SelectedIndex - 1
    End Sub

    Private Sub Chk117_1_3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Chk117_1_3.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter moves forward to the next tab-stop control, searching nested controls and
            ' wrapping to the first after the last.
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub Chk258_2_4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Chk258_2_4.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub Chk258_2_7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Chk258_2_7.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub
End Class
End Namespace
