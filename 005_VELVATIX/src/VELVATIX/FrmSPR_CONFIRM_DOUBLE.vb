' Lets the user choose a resident and a PS, then shows or prints the report of confirming
' documents entered more than once. Load fills the resident combo behind an index-0 "all" item.
' Choosing a resident refills the PS combo from the database. The print button turns both
' selections into IDs in shared fields before calling the report routine. Enter moves focus around
' the controls, and Button1 runs the duplicate stored procedure directly and shows its row count.
Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmSPR_CONFIRM_DOUBLE
    ''' <summary>
    ''' Row n backs cmbResidents item n+1, because item 0 is the "all" placeholder; it lives as long
    ''' as the form so the handlers can look up IDs.
    ''' </summary>
    Dim DS_Residents As New DataSet
    ''' <summary>
    ''' Filled for the selected resident by Read_PS_For_Otchet2, with the same one-row offset
    ''' against cmbPS items.
    ''' </summary>
    Dim DS_PS As New DataSet

    ''' <summary>
    ''' Zero stands for no filter; both IDs are reassigned on every print click before either print
    ''' call runs.
    ''' </summary>
    Public Shared SPR_CONFIRM_DOUBLE_RESIDENT_ID As Integer = 0
    Public Shared SPR_CONFIRM_DOUBLE_PS_ID As Integer = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FrmSPR_CONFIRM_DOUBLE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")

        DS_Residents.Clear()

        ' A result of 0 counts as success and selects "all"; any other result leaves cmbResidents
        ' completely empty and does not touch cmbPS.
        Select Case Read_Residents(cmbResidents, DS_Residents)
            Case 0
                cmbResidents.SelectedIndex = 0

                cmbPS.Items.Clear()
                cmbPS.Items.Add("< все >")
                cmbPS.SelectedIndex = 0
            Case Else
                cmbResidents.Items.Clear()
                Exit Sub
        End Select

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Check() Then
            ' Index 0 or -1 keeps 0; for example, SelectedIndex 3 reads RESIDENT_ID from Rows(2).
            SPR_CONFIRM_DOUBLE_RESIDENT_ID = 0
            If cmbResidents.SelectedIndex > 0 Then
                SPR_CONFIRM_DOUBLE_RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            End If

            SPR_CONFIRM_DOUBLE_PS_ID = 0
            If cmbPS.SelectedIndex > 0 Then
                SPR_CONFIRM_DOUBLE_PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("PS_ID")
            End If

            If RadioBtnPrintWindow.Checked Then
                Dim frm As New FrmReportViewer
                frm.Text = "Список Подтверждающих документов по ПС, введённых более одного раза"
                frm.Show()

                ' The viewer window is shown before the call with 0, while 1 sends the report
                ' straight to the printer.
                FrmReportViewer.Print_SPR_CONFIRM_DOUBLE(0)
            End If

            If RadioBtnPrintPrinter.Checked Then
                FrmReportViewer.Print_SPR_CONFIRM_DOUBLE(1)
            End If
        End If
    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        If cmbResidents.SelectedIndex > 0 Then

            ' The PS list is rebuilt on every resident change, so stale PS rows never pair with a
            ' new resident.
            cmbPS.Items.Clear()
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0

            ' A resident row with an ID of zero or less leaves cmbPS with no items at all, and
            ' Exit Sub then skips the btnFindPS update below.
            If CInt(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")) > 0 Then
                Select Case Read_PS_For_Otchet2(cmbPS, DS_PS, Convert.ToInt32(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")), 0, 0, "0", 1)
                    Case 0
                        cmbPS.SelectedIndex = 0
                    Case Else
                        ' A failed read drops the placeholder too, so SelectedIndex becomes -1 and
                        ' printing sends a PS ID of 0.
                        cmbPS.Items.Clear()
                End Select
            Else
                cmbPS.Items.Clear()
                Exit Sub
            End If

        Else
            cmbPS.Items.Clear()
            cmbPS.Items.Add("< все >")
            cmbPS.SelectedIndex = 0
        End If
        ' Searching only makes sense when at least one real PS follows the placeholder.
        If cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If
    End Sub

    Private Function Check() As Boolean
        Return True
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub FrmSPR_CONFIRM_DOUBLE_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Swallowing carriage return stops Enter from reaching the form, while the KeyDown
        ' handlers move focus.
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub


    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter cycles focus from residents to PS, then to the checked radio button, and back
            ' to residents.
            cmbPS.Focus()
        End If
    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If RadioBtnPrintWindow.Checked Then
                RadioBtnPrintWindow.Focus()
            Else
                RadioBtnPrintPrinter.Focus()
            End If
        End If
    End Sub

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
        FindInCmb(cmbResidents, True)
    End Sub

    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        FindInCmb(cmbPS, False)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim sdaLegals As SqlDataAdapter
        Dim dsLegals As New DataSet
        Dim SqlTxt As String

        Try
            ' Fixed arguments are used here, so the row count reflects all residents and PS
            ' regardless of the combo selections.
            SqlTxt = "U_SPR_CONFIRM_SELECT_DOUBLE @USER_ID = 'USER1', @RESIDENT_ID = 0, @PS_ID = 0"

            sdaLegals = New SqlDataAdapter(SqlTxt, gConString)
            sdaLegals.Fill(dsLegals, "U_SCHET")
            MsgBox(dsLegals.Tables(0).Rows.Count.ToString)

        Catch myerror As System.Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_DOUBLE: " & vbNewLine _
                     & myerror.Message.ToString, "Ошибка!")
        Finally
            ' Runs whether or not Fill failed, after any error has been shown.
            gConString.Close()
        End Try
    End Sub
End Class
End Namespace
