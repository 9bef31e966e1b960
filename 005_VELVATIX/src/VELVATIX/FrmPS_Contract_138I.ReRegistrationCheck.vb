' Checks the passport re-registration number and date before saving, shows the selected transfer
' row in its detail fields, and routes the Save button to adding or editing. Check_PS_MOD returns
' False at the first failed rule, after it beeps, shows a message, switches to the re-registration
' tab and focuses the field at fault. The grid handler copies the current row's cells into
' read-only style text boxes, turning DBNull into empty text. btnSave_Click picks AddPS or EditPS
' from the Priz_ADD flag.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Проверка переоформления на заполнение "
    ''' <summary>
    ''' Returns True only when every rule passes. The rules run in order: number present, date
    ''' present, date not after today, date not after the closing date. Only the first problem is
    ''' reported.
    ''' </summary>
    Private Function Check_PS_MOD() As Boolean
        ' Stays False on every early return, so any exit before the end means invalid input.
        Dim fl As Boolean = False

        If Me.tbN_PS_MOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер переоформления ПС", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Contract.SelectedTab = Me.TabPS_MOD
            Me.tbN_PS_MOD.Focus()
            Return fl
        ElseIf Me.tbD_PS_MOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует дата переоформления ПС", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.TabPS_Contract.SelectedTab = Me.TabPS_MOD
            Me.tbD_PS_MOD.Focus()
            Return fl
        End If

        If Me.tbD_PS_MOD.Text.Trim.Length <> 0 Then
            ' Today is first formatted as "dd.MM.yyyy", the same text form the user enters, so
            ' both sides go through FormatDateForEqual alike and the time of day plays no part.
            If Common.FormatDateForEqual(Me.tbD_PS_MOD.Text.Trim) > Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата переоформления Паспорта сделки должна быть не больше текущей даты.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabPS_MOD
                Me.tbD_PS_MOD.Focus()
                Return fl
            End If
        End If

        ' The closing date is optional. When tbD_CLOSE is empty, this rule is skipped and the
        ' re-registration date is limited only by today.
        If Me.tbD_PS_MOD.Text.Trim.Length <> 0 And Me.tbD_CLOSE.Text.Trim.Length <> 0 Then
            If Common.FormatDateForEqual(Me.tbD_PS_MOD.Text.Trim) > Common.FormatDateForEqual(Me.tbD_CLOSE.Text.Trim) Then
                Beep()
                MsgBox("Дата переоформления Паспорта сделки больше Даты закрытия Паспорта сделки.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                Me.TabPS_Contract.SelectedTab = Me.TabPS_MOD
                Me.tbD_PS_MOD.Focus()
                Return fl
            End If
        End If

        fl = True
        Return fl
    End Function
#End Region

    ''' <summary>
    ''' Runs each time the current cell moves. Each column is found by name through
    ''' TSGrids.GetColNumberByName rather than by a fixed index.
    ''' </summary>
    Private Sub gridPS_PEREVOD_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gridPS_PEREVOD.CurrentCellChanged

        ' A negative index means there is no current row, so the fields keep their previous text.
        If Me.gridPS_PEREVOD.CurrentRowIndex >= 0 Then

            If IsDBNull(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(Me.tsgridPS_PEREVOD, Me.tsgridPS_PEREVODColumnsCount, "NPP"))) Then
                Me.tbNPP_PS_PEREVOD.Text = ""
            Else
                Me.tbNPP_PS_PEREVOD.Text = Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(Me.tsgridPS_PEREVOD, Me.tsgridPS_PEREVODColumnsCount, "NPP"))
            End If

            If IsDBNull(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(Me.tsgridPS_PEREVOD, Me.tsgridPS_PEREVODColumnsCount, "REGNB"))) Then
                Me.tbREGNB1_PS_PEREVOD.Text = ""
            Else
                ' REGNB is split in two. Characters 1–4 go here and characters 6–9 go to the
                ' second box, so the fifth character is dropped. For "ABCD/EFGH", this gives
                ' "ABCD" and "EFGH".
                Me.tbREGNB1_PS_PEREVOD.Text = Mid(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(Me.tsgridPS_PEREVOD, Me.tsgridPS_PEREVODColumnsCount, "REGNB")), 1, 4)
            End If

            If IsDBNull(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(Me.tsgridPS_PEREVOD, Me.tsgridPS_PEREVODColumnsCount, "REGNB"))) Then
                Me.tbREGNB2_PS_PEREVOD.Text = ""
            Else
                Me.tbREGNB2_PS_PEREVOD.Text = Mid(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(Me.tsgridPS_PEREVOD, Me.tsgridPS_PEREVODColumnsCount, "REGNB")), 6, 4)
            End If

            If IsDBNull(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(Me.tsgridPS_PEREVOD, Me.tsgridPS_PEREVODColumnsCount, "D_OFORM_PEREVOD"))) Then
                Me.tbD_OFORM_PEREVOD_PS_PEREVOD.Text = ""
            Else
                ' Dates are shown as day.month.year with two-digit day and month, the same form
                ' Check_PS_MOD expects for typed dates.
                Me.tbD_OFORM_PEREVOD_PS_PEREVOD.Text = Format(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(Me.tsgridPS_PEREVOD, Me.tsgridPS_PEREVODColumnsCount, "D_OFORM_PEREVOD")), "dd.MM.yyyy")
            End If

            If IsDBNull(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(Me.tsgridPS_PEREVOD, Me.tsgridPS_PEREVODColumnsCount, "D_CLOSE"))) Then
                Me.tbD_CLOSE_PS_PEREVOD.Text = ""
            Else
                Me.tbD_CLOSE_PS_PEREVOD.Text = Format(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(Me.tsgridPS_PEREVOD, Me.tsgridPS_PEREVODColumnsCount, "D_CLOSE")), "dd.MM.yyyy")
            End If

            If IsDBNull(Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(Me.tsgridPS_PEREVOD, Me.tsgridPS_PEREVODColumnsCount, "O_CLOSE"))) Then
                Me.tbO_CLOSE_PS_PEREVOD.Text = ""
            Else
                Me.tbO_CLOSE_PS_PEREVOD.Text = Me.gridPS_PEREVOD.Item(Me.gridPS_PEREVOD.CurrentRowIndex, TSGrids.GetColNumberByName(Me.tsgridPS_PEREVOD, Me.tsgridPS_PEREVODColumnsCount, "O_CLOSE"))
            End If

        End If

    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Priz_ADD selects whether the form's data is inserted as a new passport or saved over the
        ' existing one.
        If Priz_ADD Then
            AddPS()
        Else
            EditPS()
        End If
    End Sub

End Class
End Namespace
