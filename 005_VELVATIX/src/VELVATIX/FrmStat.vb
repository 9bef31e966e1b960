' A Windows Forms dialog where the user picks a resident and a bank, ticks one or both statistics
' reports, and chooses window or printer output. On load it fills both combo boxes from data sets,
' so each combo index matches a row index in that data set's first table, and it preselects the
' resident chosen on the main form. The print handler validates the choices with Check and stores
' the chosen IDs and flag in shared fields. For each ticked report it opens a viewer window when
' output goes to a window, then calls the shared print routine. KeyDown handlers move focus along
' a fixed Enter-key chain.
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Public Class FrmStat
    Inherits System.Windows.Forms.Form

#Region " VARIABLE DEFINITIONS "
    Private DS_Residents As DataSet = New DataSet
    Private DS_Banks As DataSet = New DataSet
    ''' <summary>
    ''' These shared fields carry the selection to the report routines, which receive only the print
    ''' flag. They are rewritten before every print, and 0 means no selection.
    ''' </summary>
    Public Shared intBANK_ID As Integer = 0
    Public Shared intRESIDENT_ID As Integer = 0
    ''' <summary>
    ''' Set to 0 when RadioBtnStatPS_All is checked and to 1 otherwise, including when neither PS
    ''' radio button is checked.
    ''' </summary>
    Public Shared intFlag_DIFF As Integer = 0
#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

#Region " METHOD DEFINITIONS "
#End Region

#End Region

#Region " EVENT DEFINITIONS "


    Private Sub FrmStat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RetValue As Integer

        cmbResidents.Items.Clear()
        DS_Residents.Clear()
        ' A nonzero result means the load failed. The method then returns before the bank list is
        ' loaded and before the resident is preselected from the main form.
        RetValue = Read_Residents(cmbResidents, DS_Residents)
        If RetValue <> 0 Then
            cmbResidents.Items.Clear()
            btnFindResident.Enabled = False
            Return
        End If
        ' An index of -1 leaves nothing selected, so Check will refuse to print until the user
        ' makes a choice.
        cmbResidents.SelectedIndex = -1

        cmbBanks.Items.Clear()
        RetValue = Read_Banks_DS(cmbBanks, DS_Banks)
        If RetValue <> 0 Then
            cmbBanks.Items.Clear()
            Return
        End If
        cmbBanks.SelectedIndex = -1

        ' The PS sub-options stay disabled until ChkStat_PS is ticked, and
        ' ChkStat_PS_CheckedChanged keeps them in step from then on.
        RadioBtnStatPS_All.Enabled = False
        RadioBtnStatPS_Diff.Enabled = False

        ' Copies the main form's index as is, which assumes both combos list residents in the same
        ' order. If that index is -1, nothing is selected.
        cmbResidents.SelectedIndex = FrmMain.FCmbResidents.SelectedIndex

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim intPrintFlag As Integer = 0
        Dim intXY As Integer = 100
        Dim FW As FrmReportViewer

        If Check() Then
            FrmStat.intRESIDENT_ID = 0
            If cmbResidents.Text.Trim.Length <> 0 AndAlso cmbResidents.SelectedIndex >= 0 Then
                ' The combo index is used as the row index because the combo was filled from
                ' DS_Residents. If the combo text is blank, the ID stays 0.
                FrmStat.intRESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex).Item("RESIDENT_ID")
            End If

            FrmStat.intBANK_ID = 0
            If cmbBanks.Text.Trim.Length <> 0 AndAlso cmbBanks.SelectedIndex >= 0 Then
                FrmStat.intBANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")
            End If

            If RadioBtnStatPS_All.Checked = True Then
                FrmStat.intFlag_DIFF = 0
            Else
                FrmStat.intFlag_DIFF = 1
            End If

            ' If neither output radio button is checked, intPrintFlag keeps its initial 0 and
            ' output goes to a window.
            If RadioBtnPrintWindow.Checked = True Then
                intPrintFlag = 0
            End If
            If RadioBtnPrintPrinter.Checked = True Then
                intPrintFlag = 1
            End If

            ' intXY starts at 100, so the first viewer opens at (120,120) and the second at
            ' (140,140). This keeps both windows visible when both reports are chosen.
            If ChkStat_All.Checked Then
                If intPrintFlag = 0 Then
                    intXY = intXY + 20
                    FW = New FrmReportViewer
                    FW.StartPosition = FormStartPosition.Manual
                    FW.Location = New Point(intXY, intXY)
                    FW.Text = Me.Text & " (общая)"
                    FW.Show()
                End If
                ' The shared fields must already be set at this point, because the routine
                ' receives only the output flag.
                FrmReportViewer.Print_STAT_ALL(intPrintFlag)
            End If
            If ChkStat_PS.Checked Then
                If intPrintFlag = 0 Then
                    intXY = intXY + 20
                    FW = New FrmReportViewer
                    FW.StartPosition = FormStartPosition.Manual
                    FW.Location = New Point(intXY, intXY)
                    FW.Text = Me.Text & " (по ПС)"
                    FW.Show()
                End If
                FrmReportViewer.Print_STAT_PS(intPrintFlag)
            End If
        End If
    End Sub

        
    ''' <summary>
    ''' Returns False at the first failed rule, in this order: resident, bank, report type. For each
    ''' failure it beeps, shows a warning and puts focus on the control that needs input.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If cmbResidents.SelectedIndex < 0 Then
            Beep()
            MsgBox("Выберите Участника ВЭД.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbResidents.Focus()
            Return Check
        End If

        If cmbBanks.SelectedIndex < 0 Then
            Beep()
            MsgBox("Выберите Уполномоченный Банк.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbBanks.Focus()
            Return Check
        End If

        If ChkStat_All.Checked = False And ChkStat_PS.Checked = False Then
            Beep()
            MsgBox("Не указан вид Статистики.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            ChkStat_All.Focus()
            Return Check
        End If

        Return True

    End Function


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmStat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marks Enter as handled at the form level, while the per-control KeyDown handlers move
        ' the focus.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Enter on either output radio button wraps focus back to the resident combo. This closes the
    ''' chain of resident, bank, report checkboxes, PS options and output.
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
    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        'Поиск в списке Участников
        FindInCmb(cmbResidents, True)

    End Sub

    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbBanks.Focus()
        End If
    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ChkStat_All.Focus()
        End If
    End Sub

    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        'Поиск Банка (ПС) в списке
        FindInCmb(cmbBanks, False)
    End Sub

    ''' <summary>
    ''' Moves focus forward in tab order to the next tab-stop control, including nested ones, and
    ''' wraps at the end.
    ''' </summary>
    Private Sub ChkStat_All_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkStat_All.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If

    End Sub

    Private Sub ChkStat_PS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkStat_PS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If

    End Sub

    ''' <summary>
    ''' Unchecking the box only disables the PS radio buttons without clearing them, so
    ''' btnPrint_Click still derives intFlag_DIFF from whichever one was left checked.
    ''' </summary>
    Private Sub ChkStat_PS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkStat_PS.CheckedChanged
        RadioBtnStatPS_All.Enabled = ChkStat_PS.Checked
        RadioBtnStatPS_Diff.Enabled = ChkStat_PS.Checked
    End Sub

    Private Sub RadioBtnStatPS_All_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnStatPS_All.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If

    End Sub

    Private Sub RadioBtnStatPS_Diff_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnStatPS_Diff.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

#End Region

End Class
End Namespace
