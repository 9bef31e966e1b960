Namespace VELVATIX
Public Class FrmDOGOVOR_REPORT

    Private DS_Residents As New DataSet
    Private DS_DOG As New DataSet
    Public Shared RESIDENT_ID As Integer
    Public Shared DOG_ID As Integer

    ''' <summary>
    ''' Fills the resident list and stops on any nonzero result from the read. Selecting the current
    ''' resident fires cmbResidents_SelectedIndexChanged, which loads that resident's contracts into
    ''' DS_DOG. That is why the contract lookup runs only after the resident is selected.
    ''' </summary>
    Private Sub FrmDOGOVOR_REPORT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbResidents.Items.Clear()
        DS_Residents.Clear()

        Select Case VK.Read_Residents(cmbResidents, DS_Residents)
            Case Is <> 0 : cmbResidents.Items.Clear() : Exit Sub
        End Select

        ' With no selection, the contract combo stays empty until the user picks a resident,
        ' unless the current resident is found below.
        cmbResidents.SelectedIndex = -1

        If VELVATIX.REFRESH.GetCurRESIDENT_ID > 0 Then
            cmbResidents.SelectedIndex = SearchCurRESIDENTinDS(VELVATIX.REFRESH.GetCurRESIDENT_ID)
        End If

        If VELVATIX.REFRESH.GetCurDOGOVOR_ID > 0 Then
            cmbDOGOVOR.SelectedIndex = SearchCurDOGOVORinDS(VELVATIX.REFRESH.GetCurDOGOVOR_ID)
        End If

        Me.BtnRun.Focus()

    End Sub

    ''' <summary>
    ''' Linear scan that returns the row index of the first DS_DOG row whose DOG_ID equals pDOG_ID,
    ''' or -1 if none matches or the table is empty. The result is used directly as a combo index,
    ''' so row order must match combo item order.
    ''' </summary>
    Private Function SearchCurDOGOVORinDS(ByVal pDOG_ID As Integer) As Integer
        Dim i As Integer = 0
        Dim ii As Integer = -1

        For i = 0 To DS_DOG.Tables(0).Rows.Count - 1
            If DS_DOG.Tables(0).Rows(i).Item("DOG_ID") = pDOG_ID Then
                ii = i
                Exit For
            End If
        Next

        Return ii
    End Function

    ''' <summary>
    ''' Same scan as SearchCurDOGOVORinDS, over DS_Residents by RESIDENT_ID, returning -1 when
    ''' absent.
    ''' </summary>
    Private Function SearchCurRESIDENTinDS(ByVal pRESIDENT_ID As Integer) As Integer
        Dim i As Integer = 0
        Dim ii As Integer = -1

        For i = 0 To DS_Residents.Tables(0).Rows.Count - 1
            If DS_Residents.Tables(0).Rows(i).Item("RESIDENT_ID") = pRESIDENT_ID Then
                ii = i
                Exit For
            End If
        Next

        Return ii
    End Function

    ''' <summary>
    ''' Runs only after Check passes. It takes the IDs from the rows at the selected combo indexes
    ''' and stores them in the shared fields. It then branches on the contract's VID_KONTR code.
    ''' </summary>
    Private Sub BtnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRun.Click
        If Check() = True Then

            RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex).Item("RESIDENT_ID")
            DOG_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex).Item("DOG_ID")

            Dim lvid_kontr As String = ""
            lvid_kontr = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex).Item("VID_KONTR")

            ' Codes 5 and 6 are among the codes loaded for the combo, but they get only
            ' VK.MsgSorry, not a report.
            If lvid_kontr = "5" Or lvid_kontr = "6" Then
                VK.MsgSorry()
            ElseIf lvid_kontr = "1" Or lvid_kontr = "2" Or lvid_kontr = "3" Or lvid_kontr = "4" Or lvid_kontr = "9" Or lvid_kontr = "Z" Then
                ' The viewer form is shown first, and only then is the shared
                ' Print_DOGOVOR_Contract_General_Info called, with 0 as its first argument. Any
                ' code outside the listed set reaches the error message meant for the programmer.
                Dim NewCHILD As New FrmReportViewer
                NewCHILD.Text = Me.Text
                NewCHILD.Show()
                FrmReportViewer.Print_DOGOVOR_Contract_General_Info(0, RESIDENT_ID, DOG_ID)
            Else
                Common.MsgError("Сообщение для программиста: неудачная попытка определить вид Договора (FrmDOGOVOR_REPORT.BtnRun_Click)", "Сообщение об ошибке")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False and focuses the first empty combo. The resident is checked before the
    ''' contract. Only the typed text is tested, not SelectedIndex.
    ''' </summary>
    Private Function Check() As Boolean
        Dim Res As Boolean = False

        If cmbResidents.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не выбран Участник ВЭД.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbResidents.Focus()
            Exit Function
        End If

        If cmbDOGOVOR.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не выбран Договор.", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbDOGOVOR.Focus()
            Exit Function
        End If

        Res = True
        Return Res

    End Function

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any change of resident first clears the contracts and disables contract search. Contracts
    ''' are reloaded for the selected resident only when its RESIDENT_ID is positive, using the code
    ''' filter "1234569Z". On success the first contract is selected.
    ''' </summary>
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Text = ""
        btnFindDOGOVOR.Enabled = False
        If cmbResidents.SelectedIndex >= 0 Then
            If DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex).Item("RESIDENT_ID") > 0 Then
                Select Case VK.Read_DOGOVOR_For_Reports(cmbDOGOVOR, DS_DOG, DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex).Item("RESIDENT_ID"), 0, "1234569Z")
                    Case 0 : cmbDOGOVOR.SelectedIndex = 0
                    Case Else : cmbDOGOVOR.Items.Clear() : cmbDOGOVOR.Text = ""
                End Select
            End If
        End If
        ' The contract search button is enabled only when at least one contract was loaded.
        If cmbDOGOVOR.Items.Count > 0 Then btnFindDOGOVOR.Enabled = True
    End Sub

    Private Sub FrmDOGOVOR_REPORT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter is marked handled at form level. The combo KeyDown handlers below use it to move
        ' focus instead.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        ' Enter alternates focus between the resident and contract combos.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbDOGOVOR.Focus()
        End If
    End Sub

    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDOGOVOR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The second argument is True here and False for contracts. Its effect lies inside
    ''' REFRESH.FindInCmb.
    ''' </summary>
    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        VELVATIX.REFRESH.FindInCmb(cmbResidents, True)
    End Sub

    Private Sub btnFindDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        VELVATIX.REFRESH.FindInCmb(cmbDOGOVOR, False)
    End Sub

End Class
End Namespace
