' A report filter form: it loads residents into one combo and, once a resident is picked, that
' resident's PS entries into a second combo, with the "< все >" (all) placeholder at index 0 of
' each. On print, the chosen IDs and four check-box flags are written into shared fields before
' one of two FrmReportViewer routines is called. The routine is picked by ChkOnlyDifPS and sent to
' the window or the printer by the radio buttons. Enter-key handlers move focus along a fixed
' chain, and Button1 runs the matching stored procedure directly and shows its row count.
Imports System.Data.SqlClient
Namespace VELVATIX
Public Class FrmSPR_CONFIRM_DOUBLE_GTD

    ''' <summary>
    ''' Shared selected resident ID, reset on every print; 0 stands for the "all" placeholder entry.
    ''' </summary>
    Public Shared SPR_CONFIRM_DOUBLE_GTD_RESIDENT_ID As Integer = 0
    Public Shared SPR_CONFIRM_DOUBLE_GTD_PS_ID As Integer = 0

    ''' <summary>
    ''' Each flag is 1 or 0, copied from its check box on every print click.
    ''' </summary>
    Public Shared SPR_CONFIRM_DOUBLE_GTD_FLAG_DIF_PS As Integer = 0
    Public Shared SPR_CONFIRM_DOUBLE_GTD_FLAG_KODD As Integer = 0
    Public Shared SPR_CONFIRM_DOUBLE_GTD_FLAG_SUMK As Integer = 0
    Public Shared SPR_CONFIRM_DOUBLE_GTD_FLAG_D_DOC As Integer = 0

    ''' <summary>
    ''' Rows of DS_Residents line up with cmbResidents items shifted by one, because the placeholder
    ''' is added as item 0 before loading.
    ''' </summary>
    Dim DS_Residents As New DataSet
    Dim DS_PS As New DataSet

    Private Sub FrmSPR_CONFIRM_DOUBLE_GTD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        ' A nonzero result from Read_Residents is treated as failure: the resident list is emptied
        ' and the method returns before the PS combo gets its placeholder.
        If VK.Read_Residents(cmbResidents, DS_Residents) <> 0 Then
            cmbResidents.Items.Clear()
            Return
        Else
            cmbResidents.SelectedIndex = 0
        End If

        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0

    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Check() = False Then Exit Sub
        SPR_CONFIRM_DOUBLE_GTD_RESIDENT_ID = 0
        If cmbResidents.SelectedIndex > 0 Then
            ' The combo index minus one gives the DataSet row; for example, SelectedIndex 3 reads
            ' row 2.
            SPR_CONFIRM_DOUBLE_GTD_RESIDENT_ID = CInt(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID"))
        End If

        SPR_CONFIRM_DOUBLE_GTD_PS_ID = 0
        If cmbPS.SelectedIndex > 0 Then
            ' DS_PS is filled by the resident selection handler, so its rows follow cmbPS items
            ' with the same offset of one.
            SPR_CONFIRM_DOUBLE_GTD_PS_ID = CInt(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("PS_ID"))
        End If

        If ChkOnlyDifPS.Checked = True Then
            SPR_CONFIRM_DOUBLE_GTD_FLAG_DIF_PS = 1
        Else
            SPR_CONFIRM_DOUBLE_GTD_FLAG_DIF_PS = 0
        End If

        If ChkTheSameKODD.Checked = True Then
            SPR_CONFIRM_DOUBLE_GTD_FLAG_KODD = 1
        Else
            SPR_CONFIRM_DOUBLE_GTD_FLAG_KODD = 0
        End If

        If ChkTheSameSUMK.Checked = True Then
            SPR_CONFIRM_DOUBLE_GTD_FLAG_SUMK = 1
        Else
            SPR_CONFIRM_DOUBLE_GTD_FLAG_SUMK = 0
        End If

        If ChkTheSameD_DOC.Checked = True Then
            SPR_CONFIRM_DOUBLE_GTD_FLAG_D_DOC = 1
        Else
            SPR_CONFIRM_DOUBLE_GTD_FLAG_D_DOC = 0
        End If

        ' The four Ifs cover each pairing of output target and ChkOnlyDifPS; the window branches
        ' pass 0 and the printer branches pass 1.
        If RadioBtnPrintWindow.Checked = True And ChkOnlyDifPS.Checked = False Then
            ' The viewer form is shown first, and then the shared print routine on FrmReportViewer
            ' is called.
            Dim frm As New FrmReportViewer
            frm.Text = "Список ГТД по ПС, введённых более одного раза"
            frm.Show()
            FrmReportViewer.Print_SPR_CONFIRM_DOUBLE_GTD(0)
        End If

        If RadioBtnPrintWindow.Checked = True And ChkOnlyDifPS.Checked = True Then
            Dim frm As New FrmReportViewer
            frm.Text = "Список ГТД по ПС, введённых более одного раза (разные ПС)"
            frm.Show()
            FrmReportViewer.Print_SPR_CONFIRM_DOUBLE_GTD_DIF_PS(0)
        End If

        If RadioBtnPrintPrinter.Checked = True And ChkOnlyDifPS.Checked = False Then
            FrmReportViewer.Print_SPR_CONFIRM_DOUBLE_GTD(1)
        End If

        If RadioBtnPrintPrinter.Checked = True And ChkOnlyDifPS.Checked = True Then
            FrmReportViewer.Print_SPR_CONFIRM_DOUBLE_GTD_DIF_PS(1)
        End If
    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        If cmbResidents.SelectedIndex > 0 Then
            ' Picking a specific resident first resets the PS list to just the placeholder.
            cmbPS.Items.Clear()
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0
            ' A resident ID of 0 or less leaves the PS list empty and returns early, so btnFindPS
            ' keeps its previous enabled state.
            If CInt(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")) > 0 Then
                ' The remaining arguments are fixed constants. A result of 0 selects the
                ' placeholder; any other result empties the list.
                If VK.Read_PS_For_Otchet2(cmbPS, DS_PS, Convert.ToInt32(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")), _
                                          0, 0, "0", 1) = 0 Then
                    cmbPS.SelectedIndex = 0
                Else
                    cmbPS.Items.Clear()
                End If
            Else
                cmbPS.Items.Clear()
                Return
            End If
        Else
            cmbPS.Items.Clear()
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0
        End If

        ' Searching PS is enabled only when at least one real entry follows the placeholder.
        If cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If
    End Sub

    Private Function Check() As Boolean
        Check = True
    End Function

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmSPR_CONFIRM_DOUBLE_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Swallows the Enter character at form level so no further key-char handling sees it.
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        ' Focus chain on Enter: residents, then PS, then ChkOnlyDifPS, then the next controls in
        ' tab order.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbPS.Focus()
        End If
    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ChkOnlyDifPS.Focus()
        End If
    End Sub

    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintWindow.KeyDown
        ' Enter on either output radio button returns focus to the resident combo, which closes
        ' the chain.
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
        FindInCmb(cmbResidents, True)
    End Sub

    Private Sub btnFindPS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        FindInCmb(cmbPS, False)
    End Sub

    Private Sub ChkOnlyDifPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkOnlyDifPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim DS_U_SCHET As New DataSet
        Dim adpt As SqlDataAdapter

        Try
            ' Ignores the form's resident and PS choices and runs the procedure with fixed
            ' parameters, picking the procedure by ChkOnlyDifPS.
            If ChkOnlyDifPS.Checked = True Then
                adpt = New SqlDataAdapter("U_SPR_CONFIRM_SELECT_DOUBLE_GTD_DIF_PS @USER_ID = 'USER1', @RESIDENT_ID = 0, @PS_ID = 0", gConString)
            Else
                adpt = New SqlDataAdapter("U_SPR_CONFIRM_SELECT_DOUBLE_GTD @USER_ID = 'USER1', @RESIDENT_ID = 0, @PS_ID = 0", gConString)
            End If

            adpt.Fill(DS_U_SCHET, "U_SCHET")
            ' The DataSet is new, so Tables(0) is the U_SCHET table just filled.
            MsgBox(DS_U_SCHET.Tables(0).Rows.Count.ToString)

        Catch ex As Exception
            ' The error text names the same procedure that the Try block chose.
            If ChkOnlyDifPS.Checked = True Then
                MsgError("Ошибка при выполнении хранимой процедуры " + _
                    "U_SPR_CONFIRM_SELECT_DOUBLE_GTD_DIF_PS: " + Chr(13) + Chr(10) + ex.Message.ToString, "Ошибка!")
            Else
                MsgError("Ошибка при выполнении хранимой процедуры " + _
                    "U_SPR_CONFIRM_SELECT_DOUBLE_GTD: " + Chr(13) + Chr(10) + ex.Message.ToString, "Ошибка!")
            End If
            Return
        Finally
            ' The Finally block runs both after success and after the Return in Catch.
            gConString.Close()
        End Try

    End Sub

    Private Sub ChkTheSameD_DOC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkTheSameD_DOC.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' From the last check box, Enter jumps to whichever output radio button is currently
            ' checked.
            If RadioBtnPrintWindow.Checked = True Then
                RadioBtnPrintWindow.Focus()
            Else
                RadioBtnPrintPrinter.Focus()
            End If

        End If
    End Sub

    Private Sub ChkTheSameKODD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkTheSameKODD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Moves forward to the next tab-stop control, including nested ones, and wraps around
            ' at the end.
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub ChkTheSameSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkTheSameSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
End Class
End Namespace
