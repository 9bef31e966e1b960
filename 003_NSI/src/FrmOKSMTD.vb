' Dialog for adding a country record, or correcting one, in the country reference, plus a shared
' routine that deletes one; all of it works against the grid on FrmOKSMT. The flag
' [GLOBAL].OKSMTAdd is read when the form loads and picks the mode: add mode starts with empty
' fields, while edit mode copies them from the grid's current row. Saving runs Check, then
' Check_Exist in add mode only, then a stored procedure whose result set carries a return code RC,
' and only RC = 0 counts as success. After success the owner grid is reloaded with
' FrmOKSMT.FillGridOKSMT and its cursor is moved to the saved code through FindKod.
Imports System.Data.SqlClient

Public Class FrmOKSMTD
    Inherits System.Windows.Forms.Form

    Private Sub FrmOKSMTD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The AUDIT role can open the form and view values but cannot save, because the save
        ' button is disabled.
        If Common.gUserRole = "AUDIT" Then
            Me.BtnAdd.Enabled = False
        End If

        ' The same flag is checked again in BtnAdd_Click, so the captions set here always match
        ' the procedure that will run.
        If [GLOBAL].OKSMTAdd = True Then
            Me.Text = "Добавление Стран мира"
            BtnAdd.Text = "Добавить"
            GroupBox1.Text = "Информация для добавления"
        Else
            Me.Text = "Коррекция информации о странах мира"
            BtnAdd.Text = "Записать"
            GroupBox1.Text = "Информация для коррекции"
            FillFields()
        End If
    End Sub

    Private Sub FillFields()
        ' With no current row (index -1), the fields stay empty instead of reading an invalid row.
        If FrmOKSMT.FGrid.CurrentRowIndex < 0 Then Exit Sub
        ' Columns 0, 1 and 2 of the grid row map to code, short name and full name; a DBNull cell
        ' becomes an empty string.
        Me.txtKOD.Text = CStr(IIf(IsDBNull(FrmOKSMT.FGrid.Item(FrmOKSMT.FGrid.CurrentRowIndex, 0)), "", FrmOKSMT.FGrid.Item(FrmOKSMT.FGrid.CurrentRowIndex, 0)))
        Me.txtNAMES.Text = CStr(IIf(IsDBNull(FrmOKSMT.FGrid.Item(FrmOKSMT.FGrid.CurrentRowIndex, 1)), "", FrmOKSMT.FGrid.Item(FrmOKSMT.FGrid.CurrentRowIndex, 1)))
        Me.txtNAMES_FULL.Text = CStr(IIf(IsDBNull(FrmOKSMT.FGrid.Item(FrmOKSMT.FGrid.CurrentRowIndex, 2)), "", FrmOKSMT.FGrid.Item(FrmOKSMT.FGrid.CurrentRowIndex, 2)))
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim cmd As String
        Dim ds As New DataSet
        Dim da As SqlDataAdapter

        ' Field validation runs before any database call, so an empty or wrong-length code never
        ' reaches a procedure.
        If Check() = False Then
            Exit Sub
        End If

        If [GLOBAL].OKSMTAdd = True Then
            ' Check_Exist returns True only when the code is not yet present; a duplicate or a
            ' failed lookup stops the insert here.
            If Check_Exist() <> True Then
                Exit Sub
            End If
            Try
                ' RC is passed as 0 and the procedure's answer is read back from column RC of the
                ' first row of the first result table.
                cmd = "EXECUTE U_OKSMT_INSERT " & _
                      "@KOD        = @KOD, " & _
                      "@NAMES      = @NAMES, " & _
                      "@NAMES_FULL = @NAMES_FULL, " & _
                      "@RC         = 0"
                da = New SqlDataAdapter(cmd, Common.gConString)
                da.SelectCommand.Parameters.AddWithValue("@KOD", Me.txtKOD.Text.Trim)
                da.SelectCommand.Parameters.AddWithValue("@NAMES", Me.txtNAMES.Text.Trim)
                da.SelectCommand.Parameters.AddWithValue("@NAMES_FULL", Me.txtNAMES_FULL.Text.Trim)
                da.Fill(ds)
                ' If the procedure returns no rows, this line throws, and the Catch below reports
                ' it as a procedure failure.
                Dim rc As Integer = CInt(ds.Tables(0).Rows(0).Item("RC"))
                Select Case rc
                    Case 10
                        Common.MsgError("Ошибка при добавлении информации." & vbNewLine, Me.Text)
                        Exit Sub
                    Case 0
                        MsgBox("Информация добавлена в базу данных.", MsgBoxStyle.Information, Me.Text)
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_OKSMT_INSERT: " & rc.ToString(), "Сообщение для программиста")
                        Exit Sub
                End Select
                FrmOKSMT.FillGridOKSMT()
                FrmOKSMT.FGrid.CurrentRowIndex = FindKod()
                ' In add mode the fields are cleared after success so the next country can be
                ' typed at once; edit mode keeps them.
                Me.txtKOD.Text = ""
                Me.txtNAMES.Text = ""
                Me.txtNAMES_FULL.Text = ""
                Me.txtKOD.Focus()
            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_OKSMT_INSERT: " & vbNewLine & ex.Message.ToString, Me.Text)
            Finally
                Common.gConString.Close()
            End Try
        Else
            Try
                cmd = "EXECUTE U_OKSMT_UPDATE " & _
                      "@KOD          = @KOD, " & _
                      "@NAMES        = @NAMES, " & _
                      "@NAMES_FULL   = @NAMES_FULL, " & _
                      "@KOD_ORIGINAL = @KOD_ORIGINAL, " & _
                      "@RC           = 0"
                da = New SqlDataAdapter(cmd, Common.gConString)
                da.SelectCommand.Parameters.AddWithValue("@KOD", Me.txtKOD.Text.Trim)
                da.SelectCommand.Parameters.AddWithValue("@NAMES", Me.txtNAMES.Text.Trim)
                da.SelectCommand.Parameters.AddWithValue("@NAMES_FULL", Me.txtNAMES_FULL.Text.Trim)
                ' @KOD_ORIGINAL is taken from the grid row, not the text box, so the record is
                ' located by its old code even when the user has changed the code field.
                da.SelectCommand.Parameters.AddWithValue("@KOD_ORIGINAL", Trim(CStr(FrmOKSMT.FGrid.Item(FrmOKSMT.FGrid.CurrentRowIndex, 0))))
                ds.Clear()
                da.Fill(ds)
                Dim rc As Integer = CInt(ds.Tables(0).Rows(0).Item("RC"))
                Select Case rc
                    Case 10
                        Common.MsgError("Ошибка при обновлении информации." & vbNewLine, Me.Text)
                        Exit Sub
                    ' 130 means the new code already belongs to another country; add mode catches
                    ' this earlier through U_OKSMT_EXISTS.
                    Case 130
                        Common.MsgError("Страна с кодом " & Me.txtKOD.Text.Trim & " уже есть в справочнике" & vbNewLine, Me.Text)
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_OKSMT_UPDATE: " & rc.ToString(), "Сообщение для программиста")
                        Exit Sub
                End Select
                FrmOKSMT.FillGridOKSMT()
                ' The grid was just reloaded, so the row of the saved code is searched again by
                ' its text rather than reusing the old index.
                FrmOKSMT.FGrid.CurrentRowIndex = FindKod()
                Me.txtKOD.Focus()
            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_OKSMT_UPDATE: " & vbNewLine & ex.Message.ToString, Me.Text)
            Finally
                Common.gConString.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Scans rows 0 to [GLOBAL].OKSMTCount - 1 for the row whose trimmed column 0 equals the
    ''' trimmed code field. For example, a code "ABC" found in row 5 gives 5. If nothing matches,
    ''' the result is 0, the first row.
    ''' </summary>
    Private Function FindKod() As Integer
        Dim ret As Integer = 0
        Dim i As Integer

        For i = 0 To [GLOBAL].OKSMTCount - 1
            If Me.txtKOD.Text.Trim() = Trim(CStr(FrmOKSMT.FGrid.Item(i, 0))) Then
                ret = i
                Exit For
            End If
        Next i

        Return ret
    End Function

    ''' <summary>
    ''' Returns True when the count in column COL is 0 and False when the code exists; it also
    ''' returns False on an exception, since the initial False is never replaced.
    ''' </summary>
    Private Function Check_Exist()
        Dim ds As New DataSet
        Dim da As SqlDataAdapter

        Try
            Check_Exist = False
            da = New SqlDataAdapter("EXECUTE U_OKSMT_EXISTS " & _
                 "@KOD = @KOD", Common.gConString)
            da.SelectCommand.Parameters.AddWithValue("@KOD", Me.txtKOD.Text.Trim)
            da.Fill(ds)
            ' Any count above 0 means the code is taken. The message is shown and focus goes back
            ' to the code field for correction.
            If CInt(ds.Tables(0).Rows(0).Item("COL")) > 0 Then
                Beep()
                MsgBox("Страна с кодом " & Me.txtKOD.Text.Trim & " уже есть в справочнике", MsgBoxStyle.Information, Me.Text)
                Me.txtKOD.Focus()
                Exit Function
            Else
                Check_Exist = True
            End If

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OKSMT_EXISTS: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            Common.gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' The checks run in order, and only the first failing one is reported, with focus moved to the
    ''' field at fault.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        If Me.txtKOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код страны.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.txtKOD.Focus()
        ElseIf Me.txtKOD.Text.Trim.Length <> 3 Then
            Beep()
            MsgBox("Код страны должен быть 3 символа.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.txtKOD.Focus()
        ElseIf Me.txtNAMES.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует наименование страны.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.txtNAMES.Focus()
        ElseIf Me.txtNAMES_FULL.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует полное наименование страны.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            Me.txtNAMES_FULL.Focus()
        Else
            Check = True
        End If
    End Function

    ''' <summary>
    ''' Shared so FrmOKSMT can call it without this dialog being open. It deletes the country in the
    ''' grid's current row of FrmOKSMT.
    ''' </summary>
    Public Shared Sub DeleteOKSMT()
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim ret As Integer

        ' DefaultButton2 makes Cancel the default, so pressing Enter on the prompt does not delete
        ' anything.
        ret = MsgBox("Вы действительно хотите удалить информацию о стране?", MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question, "Удаление информации")
        If ret = vbOK Then
            Try
                da = New SqlDataAdapter("EXECUTE U_OKSMT_DELETE " & _
                                        "@KOD = @KOD, " & _
                                        "@RC  = 0", Common.gConString)
                da.SelectCommand.Parameters.AddWithValue("@KOD", Trim(CStr(FrmOKSMT.FGrid.Item(FrmOKSMT.FGrid.CurrentRowIndex, 0))))
                da.Fill(ds)
                Dim rc As Integer = CInt(ds.Tables(0).Rows(0).Item("RC"))
                ' Codes 20, 30 and 40 mean the country is still referenced by a foreign partner, a
                ' permission or a payment, and the row is kept.
                Select Case rc
                    Case 10
                        Common.MsgError("Ошибка при удалении информации." & vbNewLine, "Удаление информации")
                        Exit Sub
                    Case 20
                        Common.MsgError("Код удалению не подлежит, т.к. есть иностранный партнер с таким кодом страны." & vbNewLine, "Удаление информации")
                        Exit Sub
                    Case 30
                        Common.MsgError("Код удалению не подлежит, т.к. есть разрешения, использующие код страны." & vbNewLine, "Удаление информации")
                        Exit Sub
                    Case 40
                        Common.MsgError("Код удалению не подлежит, т.к. есть платежи, использующие код страны ." & vbNewLine, "Удаление информации")
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление информации")
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_OKSMT_DELETE: " & rc.ToString(), "Сообщение для программиста")
                        Exit Sub
                End Select
                ' The grid is reloaded only on success; every refusal or error case leaves it as
                ' it was.
                FrmOKSMT.FillGridOKSMT()
            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_OKSMT_DELETE: " & vbNewLine & ex.Message.ToString, "Удаление информации")
            Finally
                Common.gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Enter moves through the fields in a cycle: code, short name, full name, then back to code.
    ''' </summary>
    Private Sub txtKOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtNAMES.Focus()
        End If
    End Sub

    Private Sub txtKOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKOD.GotFocus
        ' Clears the selection on focus, so typing does not replace the whole existing value by
        ' accident.
        Me.txtKOD.SelectionLength = 0
    End Sub

    Private Sub txtNAMES_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNAMES.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtNAMES_FULL.Focus()
        End If
    End Sub

    Private Sub txtNAMES_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNAMES.GotFocus
        Me.txtNAMES.SelectionLength = 0
    End Sub

    Private Sub txtNAMES_FULL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNAMES_FULL.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtKOD.Focus()
        End If
    End Sub

    Private Sub txtNAMES_FULL_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNAMES_FULL.GotFocus
        Me.txtNAMES_FULL.SelectionLength = 0
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub FrmOKSMTD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The carriage return is marked handled, so it is not processed further once the Enter key
        ' handlers above have moved focus.
        If CStr(e.KeyChar) = vbCr Then
            e.Handled = True
        End If
    End Sub

End Class
