' Lets the user pick a participant and one of its PS records, then opens a report viewer and
' prints general contract info for that pair. On load, the participant combo and DS_Residents are
' filled by Read_Residents, and the current participant is preselected. Each participant change
' refills cmbPS and DS_PS through Read_PS_For_Otchet. Combo indexes are used directly as row
' indexes into table 0 of the matching DataSet, so each combo's items must stay in the same order
' as its table's rows. The chosen IDs go into shared fields just before printing.
Imports VELVATIX.Common
Imports VELVATIX.VK
Imports VELVATIX.FrmReportViewer

Namespace VELVATIX
Public Class FrmPS_REPORT

    Private DS_Residents As New DataSet
    Private DS_PS As New DataSet
    ''' <summary>
    ''' Shared, so these values live beyond the form instance and are assigned only in BtnRun_Click.
    ''' </summary>
    Public Shared RESIDENT_ID As Integer
    Public Shared PS_ID As Integer

    Private Sub FrmPS_REPORT_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim iRet As Integer
        Try
            'очистка
            cmbResidents.Items.Clear()
            DS_Residents.Clear()
            'заполняем Participants
            iRet = Read_Residents(cmbResidents, DS_Residents)

            If iRet <> 0 Then
                cmbResidents.Items.Clear()
                Exit Sub
            End If
            'определим индексы текущего Участника и ПС
            cmbResidents.SelectedIndex = -1
            ' Setting a valid index raises cmbResidents_SelectedIndexChanged, which loads DS_PS,
            ' so the PS search below only runs after that table is filled.
            If VELVATIX.REFRESH.GetCurRESIDENT_ID > 0 Then cmbResidents.SelectedIndex = SearchCurRESIDENTinDS(VELVATIX.REFRESH.GetCurRESIDENT_ID)

            ' If the current PS is not found, -1 replaces the first-item selection made by the
            ' change handler.
            If cmbResidents.SelectedIndex >= 0 Then cmbPS.SelectedIndex = SearchCurPSinDS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb)

        Catch ex As Exception
            MsgError("Ошибка: " & vbCrLf & ex.ToString, "Сообщение об ошибке")
            Exit Sub
        End Try

        BtnRun.Focus()

    End Sub

    ''' <summary>
    ''' Linear scan that returns the first matching row index, or -1 when none matches; rows with
    ''' PS_ID 7, 12, 12 and an argument of 12 give 1.
    ''' </summary>
    Private Function SearchCurPSinDS(ByVal pPS_ID As Integer) As Integer
        Dim i As Integer = 0
        SearchCurPSinDS = -1
        For i = 0 To DS_PS.Tables(0).Rows.Count - 1
            If DS_PS.Tables(0).Rows(i).Item("PS_ID") = pPS_ID Then
                SearchCurPSinDS = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Same first-match scan as SearchCurPSinDS, over RESIDENT_ID in DS_Residents.
    ''' </summary>
    Private Function SearchCurRESIDENTinDS(ByVal pRESIDENT_ID As Integer) As Integer
        Dim i As Integer = 0
        SearchCurRESIDENTinDS = -1
        For i = 0 To DS_Residents.Tables(0).Rows.Count - 1
            If DS_Residents.Tables(0).Rows(i).Item("RESIDENT_ID") = pRESIDENT_ID Then
                SearchCurRESIDENTinDS = i
                Exit For
            End If
        Next
    End Function

    Private Sub BtnRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnRun.Click
        Dim strPS As String = ""

        If Not Check() Then Exit Sub

        ' The row is taken by combo index, which relies on combo items and table rows sharing one
        ' order.
        RESIDENT_ID = CInt(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex).Item("RESIDENT_ID"))

        PS_ID = CInt(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID"))

        'проверим тип выбранного ПС
        strPS = ""
        ' The PS type is the single character at zero-based position 19 of the displayed text, so
        ' the text built by Read_PS_For_Otchet must put it there. Substring raises an exception
        ' for text shorter than 20 characters.
        strPS = cmbPS.Text.Substring(19, 1)

        ' Types 5 and 6 get MsgSorry, types 1–4 and 9 are printed, and any other character is
        ' reported as an unknown type.
        If strPS = "5" Or strPS = "6" Then
            MsgSorry()
        ElseIf strPS = "1" Or _
            strPS = "2" Or _
            strPS = "3" Or _
            strPS = "4" Or _
            strPS = "9" Then

            Dim frm As New FrmReportViewer
            frm.Text = Me.Text
            frm.Show()

            Call Print_PS_Contract_General_Info(0, RESIDENT_ID, PS_ID)
        Else
            MsgError("Сообщение для программиста: неудачная попытка определить тип ПС (FrmPS_REPORT.BtnRun_Click)", "Сообщение об ошибке")
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when both combos have non-blank text, and focuses the first empty one
    ''' otherwise. It does not check that a list item is actually selected.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If cmbResidents.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не выбран Участник ВЭД.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbResidents.Focus()
            Exit Function
        End If

        If cmbPS.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не выбран ПС.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbPS.Focus()
            Exit Function
        End If

        Check = True
    End Function

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every change clears the PS list and disables its search button before any early exit. An
    ''' index below 0 or a non-positive RESIDENT_ID leaves the list empty.
    ''' </summary>
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbResidents.SelectedIndexChanged
        Dim iRet As Integer
        'заполняем ПС
        cmbPS.Items.Clear()
        cmbPS.Text = ""

        btnFindPS.Enabled = False

        If cmbResidents.SelectedIndex < 0 Then
            Exit Sub
        End If

        If CInt(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex).Item("RESIDENT_ID")) <= 0 Then
            Exit Sub
        End If

        iRet = Read_PS_For_Otchet(cmbPS, DS_PS, CInt(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex).Item("RESIDENT_ID")))

        ' A return of 0 means success and selects the first PS. Any other value clears the list
        ' again.
        If iRet = 0 Then
            cmbPS.SelectedIndex = 0
        Else
            'очистка
            cmbPS.Items.Clear()
            cmbPS.Text = ""
        End If

        If cmbPS.Items.Count > 0 Then
            btnFindPS.Enabled = True
        End If

    End Sub

    Private Sub FrmPS_REPORT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter characters reaching the form's KeyPress are marked handled.
        If CStr(e.KeyChar) = vbCr Then
            e.Handled = True
        End If
    End Sub

    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        ' Enter moves focus from the participant combo to the PS combo, and the PS handler below
        ' sends it back.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbPS.Focus()
        End If
    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    Private Sub btnFindResident_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFindResident.Click
        VELVATIX.REFRESH.FindInCmb(cmbResidents, True)
    End Sub

    Private Sub btnFindPS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFindPS.Click
        VELVATIX.REFRESH.FindInCmb(cmbPS, False)
    End Sub
End Class
End Namespace
