' Dialog for adding a currency or correcting an existing one, plus a shared routine that deletes
' the currency selected in the list form FrmVALW. The global ValwAdd picks the mode at load. In
' correction mode the fields are prefilled from the grid's selected row. On the button click,
' input is validated and, for additions only, checked for a duplicate code. Then a U_VALW stored
' procedure runs through gConString, whose RC result is mapped to a message, and FrmVALW's grid is
' reloaded and repositioned on the saved code.
Partial Public Class FrmVALWD
    Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    Private Sub FrmVALWD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The AUDIT role keeps the dialog viewable but cannot save, since the add/save button is
        ' disabled before the mode-specific setup runs.
        If gUserRole = "AUDIT" Then
            BtnAdd.Enabled = False
        End If

        ' ValwAdd is read only here and in BtnAdd_Click, so it must be set before the form is
        ' shown and stay unchanged while the dialog is open.
        If ValwAdd = True Then
            Text = "Добавление валюты"
            BtnAdd.Text = "Добавить"
            GroupBox1.Text = "Информация для добавления"
        Else
            Text = "Коррекция информации о валюте"
            BtnAdd.Text = "Записать"
            GroupBox1.Text = "Информация для коррекции"
            FillFields()
        End If
    End Sub

    Private Sub FillFields()
        ' A negative CurrentRowIndex means no row is selected in FrmVALW's grid, so the fields are
        ' left empty rather than reading an invalid row.
        If FrmVALW.FGrid.CurrentRowIndex < 0 Then Exit Sub
        ' Grid columns 0, 1 and 2 hold the numeric code, the name and the letter code; a DBNull
        ' cell becomes an empty string so the text box assignment does not fail.
        txtKOD.Text = IIf(IsDBNull(FrmVALW.FGrid.Item(FrmVALW.FGrid.CurrentRowIndex, 0)), "", FrmVALW.FGrid.Item(FrmVALW.FGrid.CurrentRowIndex, 0))
        txtNAMEV.Text = IIf(IsDBNull(FrmVALW.FGrid.Item(FrmVALW.FGrid.CurrentRowIndex, 1)), "", FrmVALW.FGrid.Item(FrmVALW.FGrid.CurrentRowIndex, 1))
        txtKOD_LAT.Text = IIf(IsDBNull(FrmVALW.FGrid.Item(FrmVALW.FGrid.CurrentRowIndex, 2)), "", FrmVALW.FGrid.Item(FrmVALW.FGrid.CurrentRowIndex, 2))
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim Adapter As SqlClient.SqlDataAdapter
        Dim ResDs As DataSet = New DataSet

        ' Validation runs first so that no database call is made with missing or wrong-length
        ' codes.
        If Not Check() Then Return

        If ValwAdd = True Then
            ' Check_Exist returns False both when the code already exists and when its own query
            ' fails, so either case stops the insert.
            If Check_Exist() <> True Then Return

            Try
                Adapter = New SqlClient.SqlDataAdapter("EXECUTE U_VALW_INSERT " & _
                                                       "@KOD" & vbTab & "   =  @KOD, " & _
                                                       "@NAMEV   =  @NAMEV, " & _
                                                       "@KOD_LAT =  @KOD_LAT, " & _
                                                       "@RC      = 0", gConString)
                Adapter.SelectCommand.Parameters.AddWithValue("@KOD", txtKOD.Text.Trim)
                Adapter.SelectCommand.Parameters.AddWithValue("@NAMEV", txtNAMEV.Text.Trim)
                Adapter.SelectCommand.Parameters.AddWithValue("@KOD_LAT", txtKOD_LAT.Text.Trim)
                Adapter.Fill(ResDs)
                ' The procedure reports its outcome in an RC column of the first row of the first
                ' result table, and the Select below branches on that value. Here 10 means an
                ' insert error and 0 means success.
                Dim rc As Integer = ResDs.Tables(0).Rows(0)("RC")
                Select Case rc
                    Case 10
                        MsgError("Ошибка при добавлении информации." & vbCrLf, Text)
                        Exit Sub
                    Case 0
                        MsgBox("Информация добавлена в базу данных.", MsgBoxStyle.Information, Text)
                    Case Else
                        ' Any other RC value means the procedure returned a code this form does
                        ' not handle, and it is reported with the value for diagnosis.
                        MsgError("Необработанный код возврата процедуры U_VALW_INSERT: " & rc.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select

                ' After a successful insert the list is reloaded and its cursor moved to the new
                ' code. The fields are then cleared and focus returned to the code box so another
                ' currency can be entered at once.
                FrmVALW.FillGridVALW()
                FrmVALW.FGrid.CurrentRowIndex = FindKod()

                txtKOD.Text = ""
                txtNAMEV.Text = ""
                txtKOD_LAT.Text = ""
                txtKOD.Focus()
            Catch Exp As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_VALW_INSERT: " & vbCrLf & Exp.Message.ToString, Text)
                Exit Sub
            Finally
                gConString.Close()
            End Try
        Else
            Try
                Adapter = New SqlClient.SqlDataAdapter("EXECUTE U_VALW_UPDATE  " & _
                                                       "@KOD" & vbTab & "        = @KOD, " & _
                                                       "@NAMEV        = @NAMEV, " & _
                                                       "@KOD_LAT      =  @KOD_LAT, " & _
                                                       "@KOD_ORIGINAL = @KOD_ORIGINAL, " & _
                                                       "@RC           = 0", gConString)
                Adapter.SelectCommand.Parameters.AddWithValue("@KOD", txtKOD.Text.Trim)
                Adapter.SelectCommand.Parameters.AddWithValue("@NAMEV", txtNAMEV.Text.Trim)
                Adapter.SelectCommand.Parameters.AddWithValue("@KOD_LAT", txtKOD_LAT.Text.Trim)
                ' The code as it was before editing comes from the grid's selected row. This way
                ' the procedure receives both the old code and the possibly changed new one in
                ' @KOD.
                Adapter.SelectCommand.Parameters.AddWithValue("@KOD_ORIGINAL", Trim(FrmVALW.FGrid.Item(FrmVALW.FGrid.CurrentRowIndex, 0)))
                ResDs.Clear()
                Adapter.Fill(ResDs)
                Dim rc As Integer = ResDs.Tables(0).Rows(0)("RC")
                Select Case rc
                    Case 10
                        MsgError("Ошибка при обновлении информации." & vbCrLf, Text)
                        Exit Sub
                    ' RC 130 means the edited code collides with another currency already in the
                    ' directory. Only the update path checks this, because inserts are screened
                    ' earlier by Check_Exist.
                    Case 130
                        MsgError("Валюта с кодом " & txtKOD.Text.Trim & " уже есть в справочнике" & vbCrLf, Text)
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Text)
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_VALW_UPDATE: " & rc.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select

                FrmVALW.FillGridVALW()
                ' Unlike the add path, the fields are not cleared after an update, so the
                ' corrected values stay visible.
                FrmVALW.FGrid.CurrentRowIndex = FindKod()

                txtKOD.Focus()
            Catch Exp As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_VALW_UPDATE: " & vbCrLf & Exp.Message.ToString, Text)
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Linear scan over the first VALWCount grid rows, comparing trimmed column 0 with the trimmed
    ''' code box. For example, with rows "840", "978", "643" and code "978" it returns 1. When
    ''' nothing matches it falls back to 0, the first row.
    ''' </summary>
    Private Function FindKod() As Integer
        FindKod = 0
        For i As Integer = 0 To VALWCount - 1
            If (txtKOD.Text.Trim = Trim(FrmVALW.FGrid.Item(i, 0))) Then
                FindKod = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns True only when U_VALW_EXISTS reports a COL count of zero for the entered code. A
    ''' positive count warns the user and refocuses the code box, and an exception shows the error.
    ''' Both of those cases return the initial False.
    ''' </summary>
    Private Function Check_Exist() As Object
        Dim Adapter As SqlClient.SqlDataAdapter
        Dim ResDs As DataSet = New DataSet

        Try
            Check_Exist = False
            Adapter = New SqlClient.SqlDataAdapter("EXECUTE U_VALW_EXISTS  " & _
                                                    "@KOD" & vbTab & "        = @KOD", gConString)
            Adapter.SelectCommand.Parameters.AddWithValue("@KOD", txtKOD.Text.Trim)
            Adapter.Fill(ResDs)
            If CInt(ResDs.Tables(0).Rows(0)("COL")) > 0 Then
                Beep()
                MsgBox("Валюта с кодом " & txtKOD.Text.Trim & " уже есть в справочнике", MsgBoxStyle.Information, Text)
                txtKOD.Focus()
                Exit Function
            End If

            Check_Exist = True
            Exit Function
        Catch Exp As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_VALW_EXISTS: " & vbCrLf & Exp.Message.ToString, Text)
            Exit Function
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure, moving focus to the
    ''' offending box. For example, code "84" passes the empty test but fails the three-character
    ''' test, so the name is never examined. It returns True only when all five tests pass.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If txtKOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты.", MsgBoxStyle.Exclamation, Text)
            txtKOD.Focus()
        ElseIf txtKOD.Text.Trim.Length <> 3 Then
            Beep()
            MsgBox("Код валют должен быть 3 символа.", MsgBoxStyle.Exclamation, Text)
            txtKOD.Focus()
        ElseIf txtNAMEV.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует наименование валюты.", MsgBoxStyle.Exclamation, Text)
            txtNAMEV.Focus()
        ElseIf txtKOD_LAT.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует буквенный код валюты.", MsgBoxStyle.Exclamation, Text)
            txtKOD_LAT.Focus()
        ElseIf txtKOD_LAT.Text.Trim.Length <> 3 Then
            Beep()
            MsgBox("Буквенный код валюты должен быть 3 символа.", MsgBoxStyle.Exclamation, Text)
            txtKOD_LAT.Focus()
        Else
            Check = True
        End If
    End Function

    ''' <summary>
    ''' Shared so FrmVALW can call it without opening this dialog. It deletes the currency in
    ''' FrmVALW's selected grid row, not the one in this form's fields.
    ''' </summary>
    Public Shared Sub DeleteVALW()
        Dim Adapter As SqlClient.SqlDataAdapter
        Dim ResDs As DataSet = New DataSet

        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete. Any answer
        ' other than OK leaves the data untouched.
        Dim ret As Integer = MsgBox("Вы действительно хотите удалить валюту ?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.OkCancel, "Удаление информации о валюте")
        If ret = MsgBoxResult.Ok Then
            Try
                Adapter = New SqlClient.SqlDataAdapter("EXECUTE U_VALW_DELETE  " & _
                                                       "@KOD = @KOD, " & _
                                                       "@RC  = 0", gConString)
                Adapter.SelectCommand.Parameters.AddWithValue("@KOD", Trim(FrmVALW.FGrid.Item(FrmVALW.FGrid.CurrentRowIndex, 0)))
                Adapter.Fill(ResDs)
                Dim rc As Integer = ResDs.Tables(0).Rows(0)("RC")
                Select Case rc
                    Case 10
                        MsgError("Ошибка при удалении информации." & vbCrLf, "Удаление информации о валюте")
                        Exit Sub
                    ' RC values 20 through 70 each mean the code is still referenced by another
                    ' kind of record, such as an account, a payment or a certificate, so the row
                    ' is kept. Each value gets its own explanation.
                    Case 20
                        MsgError("Код удалению не подлежит, т.к. есть счёт, использующий код валюты." & vbCrLf, "Удаление информации о валюте")
                        Exit Sub
                    Case 30
                        MsgError("Код удалению не подлежит, т.к. есть  ПС, использующий код валюты." & vbCrLf, "Удаление информации о валюте")
                        Exit Sub
                    Case 40
                        MsgError("Код удалению не подлежит, т.к. есть платеж,  использующий код валюты." & vbCrLf, "Удаление информации о валюте")
                        Exit Sub
                    Case 50
                        MsgError("Код удалению не подлежит, т.к. есть обеспечение, использующее код валюты." & vbCrLf, "Удаление информации о валюте")
                        Exit Sub
                    Case 60
                        MsgError("Код удалению не подлежит, т.к. есть справка о подтверждающих документах, использующая код валюты." & vbCrLf, "Удаление информации о валюте")
                        Exit Sub
                    Case 70
                        MsgError("Код удалению не подлежит, т.к. есть справка о валютных операциях, использующая код валюты." & vbCrLf, "Удаление информации о валюте")
                        Exit Sub
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление информации о валюте")
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_VALW_DELETE: " & rc.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
                ' The grid is reloaded only after a successful delete. The error branches exit
                ' before this line, leaving the list as it was.
                FrmVALW.FillGridVALW()
            Catch Exp As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_VALW_DELETE: " & vbCrLf & Exp.Message.ToString, "Удаление информации о валюте")
                Exit Sub
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    Private Sub txtKOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKOD.KeyDown
        ' Key code 13 is Enter. Together with the other two KeyDown handlers it cycles focus from
        ' the code to the name, then the letter code, and back to the code.
        If e.KeyCode = 13 Then
            txtNAMEV.Focus()
        End If
    End Sub

    Private Sub txtKOD_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKOD.GotFocus
        ' Clearing the selection on focus keeps the entered text from being highlighted, so typing
        ' does not overwrite it by accident.
        txtKOD.SelectionLength = 0
    End Sub

    Private Sub txtNAMEV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNAMEV.KeyDown
        If e.KeyCode = 13 Then
            txtKOD_LAT.Focus()
        End If
    End Sub

    Private Sub txtNAMEV_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNAMEV.GotFocus
        txtNAMEV.SelectionLength = 0
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub FrmVALWD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marking the carriage-return character handled stops Enter from being processed further
        ' as a typed character once the KeyDown handlers have moved focus.
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtKOD_LAT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKOD_LAT.KeyDown
        If e.KeyCode = 13 Then
            ' Enter in the last field wraps focus back to the code box instead of triggering the
            ' save button.
            txtKOD.Focus()
        End If
    End Sub

    Private Sub txtKOD_LAT_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKOD_LAT.GotFocus
        ' Same as for the other two text boxes: focus arrives without the contents selected.
        txtKOD_LAT.SelectionLength = 0
    End Sub
End Class
