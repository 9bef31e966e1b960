' Lets a user add or edit one row of a reference list, where a row is a code and a name, and holds
' a shared routine that deletes the row selected in the grid of FrmKTAM. The global KtamAdd picks
' the mode on load. In edit mode the fields are filled from the current grid row. Saving first
' validates the input, then calls a stored procedure through a SqlDataAdapter and reads a single
' RC value from the first returned row. On success the FrmKTAM grid is reloaded and the saved code
' is selected again.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web
Imports System.Windows.Forms
Imports System.Data.SqlClient

Public Class FrmKTAMD

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The AUDIT role only disables BtnAdd, which is also the save button in edit mode, so auditors
    ''' can open the form but cannot write.
    ''' </summary>
    Private Sub FrmKTAMD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Запрет кнопок add для аудита
        If gUserRole = "AUDIT" Then
            BtnAdd.Enabled = False
        End If

        If KtamAdd Then
            Me.Text = "Добавление таможенного органа"
            BtnAdd.Text = "Добавить"
            GroupBox1.Text = "Информация для добавления"
        Else
            Me.Text = "Коррекция информации о таможенном органе"
            BtnAdd.Text = "Записать"
            GroupBox1.Text = "Информация для коррекции"
            FillFields()
        End If
    End Sub

    ''' <summary>
    ''' Copies columns 0 (code) and 1 (name) of the current FrmKTAM grid row into the text boxes,
    ''' turning DBNull into an empty string. It does nothing when no row is selected (index below
    ''' zero).
    ''' </summary>
    Private Sub FillFields()
        If FrmKTAM.FGrid.CurrentRowIndex < 0 Then Exit Sub
        txtKOD.Text = IIf(IsDBNull(FrmKTAM.FGrid(FrmKTAM.FGrid.CurrentRowIndex, 0)), "", FrmKTAM.FGrid(FrmKTAM.FGrid.CurrentRowIndex, 0))
        txtNAMET.Text = IIf(IsDBNull(FrmKTAM.FGrid(FrmKTAM.FGrid.CurrentRowIndex, 1)), "", FrmKTAM.FGrid(FrmKTAM.FGrid.CurrentRowIndex, 1))
    End Sub

    ''' <summary>
    ''' Both modes run only after Check passes. Add mode also needs Check_Exist to report the code
    ''' as new. For every procedure, RC 0 means success, RC 10 means the procedure failed, and any
    ''' other value is reported as unhandled. On any non-zero RC the sub exits without reloading the
    ''' grid.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer
        If Check() Then
            If KtamAdd Then
                'добавление
                If Check_Exist() = True Then

                    Try
                        da = New SqlDataAdapter("EXECUTE U_KTAM_INSERT @KOD	   =  @KOD, @NAMET   =  @NAMET, @RC         = 0", gConString)
                        da.SelectCommand.Parameters.AddWithValue("@KOD", txtKOD.Text.Trim)
                        da.SelectCommand.Parameters.AddWithValue("@NAMET", txtNAMET.Text.Trim)
                        da.Fill(ds)

                        ' The procedure returns RC in a result set, so the code is read from
                        ' column "RC" of the first row, not from an output parameter.
                        RC = ds.Tables(0).Rows(0).Item("RC")
                        Select Case RC
                            Case 10
                                MsgError("Ошибка при добавлении информации." & Chr(13) & Chr(10), Me.Text)
                                Exit Sub

                            Case 0
                                MsgBox("Информация добавлена в базу данных.", MsgBoxStyle.Information, Me.Text)

                            Case Else
                                MsgError("Необработанный код возврата процедуры U_KTAM_INSERT: " & RC.ToString, _
                                "Сообщение для программиста")
                                Exit Sub

                        End Select
                        ' Reloading the grid changes its rows, so the new code's position is
                        ' looked up again with FindKod and then selected.
                        FrmKTAM.FillGridKTAM()
                        FrmKTAM.FGrid.CurrentRowIndex = FindKod()

                        ' The fields are cleared and focus returns to the code box, so several
                        ' entries can be added in a row without reopening the form.
                        txtKOD.Text = ""
                        txtNAMET.Text = ""
                        txtKOD.Focus()

                    Catch ex As Exception
                        MsgError("Ошибка при выполнении хранимой процедуры U_KTAM_INSERT: " & Chr(13) & Chr(10) & _
                                  ex.Message.ToString, Me.Text)

                    Finally
                        gConString.Close()
                    End Try
                End If
                ' This exit keeps the add path from falling through into the update code below.
                Exit Sub

            End If
            'коррекция
            Try
                da = New SqlDataAdapter("EXECUTE U_KTAM_UPDATE  @KOD	        = @KOD, @KOD_ORIGINAL = @KOD_ORIGINAL, @NAMET        = @NAMET, @RC           = 0", gConString)
                da.SelectCommand.Parameters.AddWithValue("@KOD", txtKOD.Text.Trim)
                ' The code in the selected grid row is sent as @KOD_ORIGINAL so the procedure can
                ' find the record even if the user changed its code in txtKOD.
                da.SelectCommand.Parameters.AddWithValue("@KOD_ORIGINAL", Trim(FrmKTAM.FGrid(FrmKTAM.FGrid.CurrentRowIndex, 0)))
                da.SelectCommand.Parameters.AddWithValue("@NAMET", txtNAMET.Text.Trim)
                ds.Clear()
                da.Fill(ds)

                RC = ds.Tables(0).Rows(0).Item("RC")
                Select Case RC
                    Case 10
                        MsgError("Ошибка при обновлении информации." & Chr(13) & Chr(10), Me.Text)
                        Exit Sub

                    ' RC 130 means the new code is already used by another record. Only the update
                    ' path handles it; insert relies on Check_Exist beforehand.
                    Case 130
                        MsgError("Таможенный орган с кодом " & txtKOD.Text.Trim & " уже есть в справочнике" _
                            & Chr(13) & Chr(10), Me.Text)
                        Exit Sub

                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)

                    Case Else
                        MsgError("Необработанный код возврата процедуры U_KTAM_UPDATE: " & RC.ToString, _
                        "Сообщение для программиста")
                        Exit Sub

                End Select
                ' Unlike add mode, the fields are kept after a successful update, so the user can
                ' keep editing the same record.
                FrmKTAM.FillGridKTAM()
                FrmKTAM.FGrid.CurrentRowIndex = FindKod()
                txtKOD.Focus()

            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_KTAM_UPDATE: " & Chr(13) & Chr(10) & _
                          ex.Message.ToString, Me.Text)

            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Scans the first KTAMCount grid rows for the trimmed code in txtKOD and returns the first
    ''' matching index. For example, a match in row 3 returns 3. When nothing matches it returns 0,
    ''' which selects the first row.
    ''' </summary>
    Private Function FindKod() As Integer
        Dim Index As Integer = 0
        Dim i As Integer = 0
        For i = 0 To KTAMCount - 1
            If txtKOD.Text.Trim = Trim(FrmKTAM.FGrid(i, 0)) Then
                Index = i
                Exit For
            End If
        Next
        FindKod = Index

    End Function

    ''' <summary>
    ''' Returns True only when U_KTAM_EXISTS reports a COL count of 0, meaning the code is not yet
    ''' in the table. It returns False when the code exists, and also when the call throws, because
    ''' the result is set to False before the call.
    ''' </summary>
    Private Function Check_Exist()
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim i As Integer
        'Проверка наличия в базе
        Try
            Check_Exist = False
            da = New SqlDataAdapter("EXECUTE U_KTAM_EXISTS  @KOD	        = @KOD", gConString)
            da.SelectCommand.Parameters.AddWithValue("@KOD", txtKOD.Text.Trim)

            da.Fill(ds)

            i = ds.Tables(0).Rows(0).Item("COL")
            If i > 0 Then
                Beep()
                MsgBox("Таможенный орган с кодом " & txtKOD.Text.Trim & " уже есть в справочнике", MsgBoxStyle.Information, Me.Text)
                txtKOD.Focus()
                Exit Function
            End If
            Check_Exist = True

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_KTAM_EXISTS: " & Chr(13) & Chr(10) & _
                    ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the code is non-empty, its trimmed length is exactly 5 or 8, and the
    ''' name is non-empty. For example, " 12345 " passes as length 5, while "1234567" is rejected.
    ''' On the first failure it beeps, shows a message, focuses the bad field and stops.
    ''' </summary>
    Private Function Check() As Boolean
        ' Проверка на пустые значения, на корректность ввода данных
        Check = False

        If txtKOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код таможенного органа.", MsgBoxStyle.Exclamation, Me.Text)
            txtKOD.Focus()
            Exit Function
        End If

        If txtKOD.Text.Trim.Length <> 5 And txtKOD.Text.Trim.Length <> 8 Then
            Beep()
            MsgBox("Код таможенного органа состоит из 5 или 8 символов.", MsgBoxStyle.Exclamation, Me.Text)
            txtKOD.Focus()
            Exit Function
        End If

        If txtNAMET.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует наименование таможенного органа.", MsgBoxStyle.Exclamation, Me.Text)
            txtNAMET.Focus()
            Exit Function
        End If

        Check = True
    End Function

    ''' <summary>
    ''' Being Shared, this sub works without an instance of this form: it reads the code only from
    ''' the current FrmKTAM grid row. Nothing is deleted unless the user confirms.
    ''' </summary>
    Public Shared Sub DeleteKTAM()

        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer
        Dim Otvet As Integer
        Const MH = "Удаление информации о таможенном органе"
        ' DefaultButton2 makes Cancel the default button, and a return value of 1 means OK was
        ' pressed.
        Otvet = MsgBox("Вы действительно хотите удалить таможенный орган ?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, MH)
        If Otvet = 1 Then

            Try
                da = New SqlDataAdapter("EXECUTE U_KTAM_DELETE  @KOD = @KOD, @RC  = 0", _
                gConString)
                da.SelectCommand.Parameters.AddWithValue("@KOD", Trim(FrmKTAM.FGrid(FrmKTAM.FGrid.CurrentRowIndex, 0)))
                da.Fill(ds)

                RC = ds.Tables(0).Rows(0).Item("RC")
                Select Case RC
                    Case 10
                        MsgError("Ошибка при удалении информации о таможенном органе." & Chr(13) & Chr(10), MH)
                        Exit Sub

                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, MH)

                    Case Else
                        MsgError("Необработанный код возврата процедуры U_KTAM_DELETE: " & RC.ToString, _
                        "Сообщение для программиста")
                        Exit Sub

                End Select
                ' After a delete the grid is reloaded, but no row is selected again.
                FrmKTAM.FillGridKTAM()

            Catch ex As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_KTAM_DELETE: " & Chr(13) & Chr(10) & _
                          ex.Message.ToString, MH)

            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    Private Sub txtKOD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKOD.TextChanged
        FiltrInputNumber(txtKOD)
    End Sub

    ''' <summary>
    ''' Together with the matching handler on txtNAMET, Enter moves focus back and forth between the
    ''' two boxes instead of submitting.
    ''' </summary>
    Private Sub txtKOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtNAMET.Focus()
        End If
    End Sub

    Private Sub txtNAMET_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNAMET.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKOD.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Clearing the selection on focus puts the caret in the field without highlighting the
    ''' existing text.
    ''' </summary>
    Private Sub txtKOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKOD.GotFocus
        txtKOD.SelectionLength = 0
    End Sub

    Private Sub txtNAMET_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNAMET.GotFocus
        txtNAMET.SelectionLength = 0
    End Sub

    Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Close()
    End Sub

    ''' <summary>
    ''' Marks the Return character as handled so the form does no further processing of it after the
    ''' KeyDown handlers have already moved focus.
    ''' </summary>
    Private Sub FrmKTAMD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If CStr(e.KeyChar) = ChrW(Keys.Return) Then e.Handled = True
    End Sub

End Class
