Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Namespace VELVATIX
''' <summary>
''' Closes the PS chosen in FrmListPS (its menu "Закрыть ПС"): the date of closing and its ground
''' (the same lists as the PS cards: 117-И or 138-И by the PS's PRIZ_138). The caller sets the
''' Shared fields before ShowDialog. A saved closing reloads the PS list on the same PS.
''' </summary>
Public Class FrmPS_Close

    ''' <summary>
    ''' RESIDENT_ID_Saved and ID_Saved together pick the passport in both stored-procedure calls.
    ''' Being Shared, they keep their values from one opening of the form to the next.
    ''' </summary>
    Public Shared RESIDENT_ID_Saved As Integer = 0
    Public Shared ID_Saved As Integer = 0
    ''' <summary>
    ''' Only shown in the label; it takes no part in the database calls.
    ''' </summary>
    Public Shared N_PS_Saved As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FrmPS_Close_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Auditors can view the form but cannot save. Exit still works.
        If gUserRole = "AUDIT" Then btnSave.Enabled = False

        lbN_PS.Text = N_PS_Saved.Trim
        cmbO_CLOSE.Items.Clear()
        ' Only a trimmed "1" gives the first list of grounds. Any other value, empty included,
        ' gives the second list.
        If DefPRIZ_138_For_PS(RESIDENT_ID_Saved, ID_Saved).Trim = "1" Then
            cmbO_CLOSE.Items.AddRange(New Object() {"7.1.1", "7.1.2", "7.1.3", "7.1.4", "7.1.5", "7.1.6", "7.9", "15.1", "20.4"})
        Else
            cmbO_CLOSE.Items.AddRange(New Object() {"3.18.1", "3.18.2", "3.18.3", "2557-У"})
        End If

        ' A PS closed before shows its date and ground for correction.
        Dim DS As New DataSet
        Try
            ' The IDs are Integers, so the spliced text holds only digits and possibly a minus
            ' sign.
            Dim DA As New SqlDataAdapter("EXECUTE U_PS_SELECT_BY_ID @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                         ", @PS_ID = " & ID_Saved.ToString, gConString)
            DA.Fill(DS)
            ' With no row, the date stays empty and no ground is chosen, so the form opens as for
            ' a first closing.
            If DS.Tables(0).Rows.Count > 0 Then
                If Not IsDBNull(DS.Tables(0).Rows(0).Item("D_CLOSE")) Then tbD_CLOSE.Text = Format(CDate(DS.Tables(0).Rows(0).Item("D_CLOSE")), "dd.MM.yyyy")
                If Not IsDBNull(DS.Tables(0).Rows(0).Item("O_CLOSE")) Then cmbO_CLOSE.Text = DS.Tables(0).Rows(0).Item("O_CLOSE").ToString.Trim
            End If
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT_BY_ID: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' Runs whether Fill succeeded or threw, so the shared connection is left closed either
            ' way.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, focusing the field at fault. An empty
    ''' date is therefore reported before any other problem.
    ''' </summary>
    Private Function Check() As Boolean
        If tbD_CLOSE.Text.Trim.Length = 0 OrElse Not CheckDate(tbD_CLOSE.Text.Trim) Then
            Beep()
            MsgBox("Должна быть заполнена Дата закрытия Паспорта сделки.", MsgBoxStyle.Exclamation, Me.Text)
            tbD_CLOSE.Focus()
            Return False
        End If
        ' The comparison uses >, so a date equal to today gives equal values and passes. Only a
        ' later date is refused.
        If FormatDateForEqual(tbD_CLOSE.Text.Trim) > FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
            Beep()
            MsgBox("Дата должна быть не больше текущей даты.", MsgBoxStyle.Exclamation, Me.Text)
            tbD_CLOSE.Focus()
            Return False
        End If
        If cmbO_CLOSE.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Должно быть заполнено Основание закрытия Паспорта сделки.", MsgBoxStyle.Exclamation, Me.Text)
            cmbO_CLOSE.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim DS As New DataSet
        If Not Check() Then Exit Sub
        Try
            Dim DA As New SqlDataAdapter("EXECUTE U_PS_CLOSE @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                         ", @PS_ID = " & ID_Saved.ToString & _
                                         ", @D_CLOSE = " & FormatDateForSQL(tbD_CLOSE.Text.Trim) & _
                                         ", @O_CLOSE = @O_CLOSE, @USER_ID = @USER_ID, @RC = 0", gConString)
            ' The ground goes in as a parameter, so text typed into the combo reaches the
            ' procedure as it stands. The date is spliced in after FormatDateForSQL.
            DA.SelectCommand.Parameters.AddWithValue("@O_CLOSE", cmbO_CLOSE.Text.Trim)
            DA.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName)
            DA.Fill(DS)
            ' The outcome comes from RC in the first row. An empty result set throws on Rows(0)
            ' and lands in the Catch.
            Select Case CInt(DS.Tables(0).Rows(0).Item("RC"))
                Case 0
                    MsgBox("Паспорт сделки закрыт.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                ' Every code other than 0 leaves the form open with the entered values, so the
                ' user can retry or exit.
                Case 15
                    MsgError("Паспорт сделки не найден. Обновите списочную форму.", Me.Text)
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                Case Else
                    MsgError("Необработанный код возврата процедуры U_PS_CLOSE: " & DS.Tables(0).Rows(0).Item("RC").ToString, "Сообщение для программиста")
                    Exit Sub
            End Select
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_CLOSE: " & vbCrLf & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Finally also runs on each Exit Sub above, so the connection is closed before the
            ' handler returns.
            gConString.Close()
        End Try
        ' Reached only after RC 0. DialogResult OK tells the caller of ShowDialog that the closing
        ' was saved.
        FrmListPS.Load_Grid(ID_Saved)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing here saves nothing and leaves the PS list as it was.
    ''' </summary>
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub tbD_CLOSE_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.TextChanged
        FiltrInputDate(tbD_CLOSE)
    End Sub

    ''' <summary>
    ''' A mouse click on Save moves focus first, so Check sees the date already formatted.
    ''' </summary>
    Private Sub tbD_CLOSE_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_CLOSE.LostFocus
        FormatInputDate(tbD_CLOSE)
    End Sub

End Class
End Namespace
