' Adds or corrects one currency rate record (currency code, date, rate, quantity) through SQL
' Server stored procedures, and exposes a shared routine that deletes the record selected on
' FrmVALUTA. The VALUTAAdd flag picks the mode at load and again when saving. In correction mode
' the fields and the original key come from the current row of FrmVALUTA.FGrid. Saving runs Check,
' then Check_Exist in add mode only, then the insert or update procedure, whose result set carries
' a status in column RC. On success the parent grid is reloaded and FindKod moves its cursor to
' the saved row.
Option Strict Off
Option Explicit On
Partial Public Class FrmVALUTAD

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub FrmVALUTAD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' RC is the status from VALWRead. Any non-zero value stops loading here, so the title and
        ' captions keep their designer defaults and, in correction mode, the fields stay empty.
        Dim RC As Integer

        ' For the AUDIT role the form still opens and fills, but the save button is disabled, so
        ' nothing can be written from here.
        If Common.gUserRole = "AUDIT" Then
            BtnAdd.Enabled = False
        End If
        'Заполнение комбобокса выбора кода валюты
        cmbKOD.Items.Clear()
        RC = VALWRead(cmbKOD)
        If RC <> 0 Then Exit Sub
        ' Clearing the index and selected text leaves no currency preselected after the list is
        ' filled, so add mode starts with an empty code.
        cmbKOD.SelectedIndex = -1
        cmbKOD.SelectedText = ""

        ' BtnAdd_Click reads VALUTAAdd again, so the flag must keep the same value while this form
        ' is open or the captions and the executed procedure would disagree.
        If VALUTAAdd Then
            Me.Text = "Добавление курса валюты"
            BtnAdd.Text = "Добавить"
            GroupBox1.Text = "Информация для добавления"
        Else
            Me.Text = "Коррекция курса валюты"
            BtnAdd.Text = "Записать"
            GroupBox1.Text = "Информация для коррекции"
            FillFields()
        End If
    End Sub

    Private Sub FillFields()
        ' With no current grid row (index below zero) the fields stay empty. Column 0 holds the
        ' code, 1 the date, 2 the quantity and 3 the rate, and DBNull becomes an empty string.
        If FrmVALUTA.FGrid.CurrentRowIndex < 0 Then Exit Sub
        cmbKOD.Text = IIf(IsDBNull(FrmVALUTA.FGrid(FrmVALUTA.FGrid.CurrentRowIndex, 0)), "", FrmVALUTA.FGrid(FrmVALUTA.FGrid.CurrentRowIndex, 0))
        ' The date is rendered as dd.MM.yyyy, the same text form that FindKod compares against
        ' after a save.
        txtDATEK.Text = IIf(IsDBNull(FrmVALUTA.FGrid(FrmVALUTA.FGrid.CurrentRowIndex, 1)), "", Format(CDate(FrmVALUTA.FGrid(FrmVALUTA.FGrid.CurrentRowIndex, 1)), "dd.MM.yyyy"))
        txtOKURS.Text = IIf(IsDBNull(FrmVALUTA.FGrid(FrmVALUTA.FGrid.CurrentRowIndex, 3)), "", FrmVALUTA.FGrid(FrmVALUTA.FGrid.CurrentRowIndex, 3))
        txtKOL.Text = IIf(IsDBNull(FrmVALUTA.FGrid(FrmVALUTA.FGrid.CurrentRowIndex, 2)), "", FrmVALUTA.FGrid(FrmVALUTA.FGrid.CurrentRowIndex, 2))
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim cmdADO As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer

        ' Validation runs before any database call, so FormatDateForSQL and FormatSumForSQL
        ' receive only non-empty, positive values.
        If Not Check() Then Exit Sub
        If VALUTAAdd Then
            ' Check_Exist returns True only when no record exists for this code and date. A
            ' duplicate or a failed query stops the insert.
            If Check_Exist() <> True Then Exit Sub
            Try
                ' Only the code goes in as a real parameter (@pKOD). Date, quantity and rate are
                ' inlined as SQL text by the Format helpers.
                cmdADO = New SqlClient.SqlDataAdapter("EXECUTE U_VALUTA_INSERT" _
                                                & " @KOD	   =  @pKOD" _
                                                & ", @DATEK   =  " & FormatDateForSQL(txtDATEK.Text.Trim) _
                                                & ", @KOL     =  " & FormatSumForSQL(txtKOL.Text.Trim) _
                                                & ", @OKURS   =  " & FormatSumForSQL(txtOKURS.Text.Trim) _
                                                & ", @RC         = 0", gConString)
                cmdADO.SelectCommand.Parameters.AddWithValue("@pKOD", cmbKOD.Text.Trim)
                cmdADO.Fill(ds)
                ' The procedure must return a result set whose first row has column RC. Status 0
                ' means success and 10 a failure. Any other value is shown as an unhandled code. A
                ' missing table or row raises an exception, which the Catch below reports.
                RC = ds.Tables(0).Rows(0).Item("RC")
                Select Case RC
                    Case 0
                        MsgBox("Информация добавлена в базу данных.", MsgBoxStyle.Information, Me.Text)
                    Case 10
                        MsgError("Ошибка при добавлении информации." & Chr(13) & Chr(10), Me.Text)
                        Exit Sub
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_VALUTA_INSERT: " & RC.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
                ' The grid is reloaded first so that FindKod searches the fresh rows. If no row
                ' matches, FindKod returns 0 and the cursor goes to the first row.
                FrmVALUTA.FillGridVALUTA()
                FrmVALUTA.FGrid.CurrentRowIndex = FindKod()
                ' After an insert the fields are cleared for the next entry. After an update they
                ' are kept.
                cmbKOD.Text = ""
                txtNAME.Text = ""
                txtDATEK.Text = ""
                txtOKURS.Text = ""
                txtKOL.Text = ""
                cmbKOD.Focus()
            Catch err As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_VALUTA_INSERT: " & Chr(13) & Chr(10) & err.Message.ToString, Me.Text)
            Finally
                ' Finally also runs on the Exit Sub paths inside Try, so the connection is closed
                ' after every outcome, including error statuses.
                gConString.Close()
            End Try
        Else
            Try
                ' The record to change is identified by the original code and date from the grid's
                ' current row, while the new values come from the fields. This lets the code or
                ' the date themselves be changed.
                cmdADO = New SqlClient.SqlDataAdapter("EXECUTE U_VALUTA_UPDATE" _
                                                & "  @KOD	          =  @pKOD" _
                                                & ", @DATEK          =  " & FormatDateForSQL(txtDATEK.Text.Trim) _
                                                & ", @KOL            =  " & FormatSumForSQL(txtKOL.Text.Trim) _
                                                & ", @OKURS          =  " & FormatSumForSQL(txtOKURS.Text.Trim) _
                                                & ", @KOD_ORIGINAL   = @pKOD_ORIGINAL" _
                                                & ", @ORIGINAL_DATEK = " & FormatDateForSQL(Format(CDate(Trim(FrmVALUTA.FGrid(FrmVALUTA.FGrid.CurrentRowIndex, 1))), "dd.MM.yyyy")) _
                                                & ", @RC             = 0", gConString)
                cmdADO.SelectCommand.Parameters.AddWithValue("@pKOD", cmbKOD.Text.Trim)
                cmdADO.SelectCommand.Parameters.AddWithValue("@pKOD_ORIGINAL", Trim(FrmVALUTA.FGrid(FrmVALUTA.FGrid.CurrentRowIndex, 0)))
                ds.Clear()
                cmdADO.Fill(ds)
                RC = ds.Tables(0).Rows(0).Item("RC")
                Select Case RC
                    Case 0
                        MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, Me.Text)
                    Case 10
                        MsgError("Ошибка при обновлении информации." & Chr(13) & Chr(10), Me.Text)
                        Exit Sub
                    ' Status 130 is returned when the new code and date pair already belongs to
                    ' another record. Add mode catches this case earlier through Check_Exist.
                    Case 130
                        MsgError("Валюта с кодом " & cmbKOD.Text.Trim & " на дату " & txtDATEK.Text.Trim & " уже есть в справочнике" & Chr(13) & Chr(10), Me.Text)
                        Exit Sub
                    Case Else
                        MsgError("Необработанный код возврата процедуры U_VALUTA_UPDATE: " & RC.ToString, "Сообщение для программиста")
                        Exit Sub
                End Select
                FrmVALUTA.FillGridVALUTA()
                FrmVALUTA.FGrid.CurrentRowIndex = FindKod()
                cmbKOD.Focus()
            Catch err As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_VALUTA_UPDATE: " & Chr(13) & Chr(10) & err.Message.ToString, Me.Text)
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A linear scan over the first VALUTACount grid rows. It returns the first row whose trimmed
    ''' code equals the combo text and whose date, formatted dd.MM.yyyy, equals txtDATEK exactly.
    ''' With no match the result stays 0, so txtDATEK must already be in that format for the saved
    ''' row to be found.
    ''' </summary>
    Private Function FindKod() As Integer
        Dim i As Integer
        FindKod = 0
        For i = 0 To VALUTACount - 1
            If cmbKOD.Text.Trim = Trim(FrmVALUTA.FGrid(i, 0)) _
                AndAlso txtDATEK.Text.Trim = Format(CDate(Trim(FrmVALUTA.FGrid(i, 1))), "dd.MM.yyyy") Then
                FindKod = i
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' No return type is declared, so the result is an Object holding False or True. It is False on
    ''' a duplicate and on any exception, because the True assignment is reached only after the
    ''' count check passes.
    ''' </summary>
    Private Function Check_Exist()
        Dim cmdADO As SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        Try
            Check_Exist = False
            cmdADO = New SqlClient.SqlDataAdapter("EXECUTE U_VALUTA_EXISTS" _
                                            & "  @KOD	        = @pKOD" _
                                            & ", @DATEK        = " & FormatDateForSQL(txtDATEK.Text.Trim), gConString)
            cmdADO.SelectCommand.Parameters.AddWithValue("@pKOD", cmbKOD.Text.Trim)
            cmdADO.Fill(ds)
            ' COL is the count that U_VALUTA_EXISTS returns for this code and date. Any value
            ' above zero means a rate is already recorded.
            If CInt(ds.Tables(0).Rows(0).Item("COL")) > 0 Then
                Beep()
                MsgBox("Курс валюты с кодом " & cmbKOD.Text.Trim & " на дату " & txtDATEK.Text.Trim & " уже есть в справочнике", MsgBoxStyle.Information, Me.Text)
                cmbKOD.Focus()
                Exit Function
            End If
            Check_Exist = True
        Catch err As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_VALUTA_EXISTS: " & Chr(13) & Chr(10) & err.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' The checks run in order and stop at the first failure, which beeps, shows a message, focuses
    ''' the offending field and returns False. The code must be exactly three characters after
    ''' trimming, the rate above zero as a Double, and the quantity above zero as an Integer.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        If cmbKOD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты.", MsgBoxStyle.Exclamation, Me.Text)
            cmbKOD.Focus()
            Exit Function
        End If
        If cmbKOD.Text.Trim.Length <> 3 Then
            Beep()
            MsgBox("Код валюты д.б. 3 символа.", MsgBoxStyle.Exclamation, Me.Text)
            cmbKOD.Focus()
            Exit Function
        End If
        If txtDATEK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует дата обновления курса.", MsgBoxStyle.Exclamation, Me.Text)
            txtDATEK.Focus()
            Exit Function
        End If
        If txtOKURS.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует расчётный курс.", MsgBoxStyle.Exclamation, Me.Text)
            txtOKURS.Focus()
            Exit Function
        End If
        If CDbl(txtOKURS.Text.Trim) <= 0 Then
            Beep()
            MsgBox("Некорректное значение расчётного курса.", MsgBoxStyle.Exclamation, Me.Text)
            txtOKURS.Focus()
            Exit Function
        End If
        If txtKOL.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует количество.", MsgBoxStyle.Exclamation, Me.Text)
            txtKOL.Focus()
            Exit Function
        End If
        ' CInt rounds rather than truncates, so a quantity text that rounds to 0 is rejected here.
        If CInt(txtKOL.Text.Trim) <= 0 Then
            Beep()
            MsgBox("Некорректное значение количества.", MsgBoxStyle.Exclamation, Me.Text)
            txtKOL.Focus()
            Exit Function
        End If
        Check = True
    End Function
    '------------------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------------------
    '-------------------------------------- Удаление информации о курсах валют ----------------------
    '------------------------------------------------------------------------------------------------
    Public Shared Sub DeleteVALUTA()
        ' Shared, so it can run without an instance of this form. It deletes the record on
        ' FrmVALUTA's current grid row, keyed by column 0 (code) and column 1 (date).
        Dim cmdADO As SqlClient.SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer
        Dim iRes As Integer

        ' DefaultButton2 makes Cancel the default, so pressing Enter on the prompt does not
        ' delete. Any answer other than OK leaves the record untouched.
        iRes = MsgBox("Вы действительно хотите удалить курс валюты?", MsgBoxStyle.OKCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, "Удаление информации о курсах валют")
        If iRes <> MsgBoxResult.Ok Then Exit Sub

        Try
            cmdADO = New SqlClient.SqlDataAdapter("EXECUTE U_VALUTA_DELETE" _
                                            & "  @KOD   = @pKOD" _
                                            & ", @DATEK = " & FormatDateForSQL(Format(CDate(Trim(FrmVALUTA.FGrid(FrmVALUTA.FGrid.CurrentRowIndex, 1))), "dd.MM.yyyy")) _
                                            & ", @RC    = 0", gConString)
            cmdADO.SelectCommand.Parameters.AddWithValue("@pKOD", Trim(FrmVALUTA.FGrid(FrmVALUTA.FGrid.CurrentRowIndex, 0)))
            cmdADO.Fill(ds)
            RC = ds.Tables(0).Rows(0).Item("RC")
            Select Case RC
                Case 0
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information, "Удаление информации о курсах валют")
                Case 10
                    MsgError("Ошибка при удалении информации о курсе валюты." & Chr(13) & Chr(10), "Удаление информации о курсах валют")
                    Exit Sub
                Case Else
                    MsgError("Необработанный код возврата процедуры U_VALUTA_DELETE: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select
            ' The grid is reloaded only when the status is 0. Errors leave the old rows displayed.
            FrmVALUTA.FillGridVALUTA()
        Catch err As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_VALUTA_DELETE: " & Chr(13) & Chr(10) & err.Message.ToString, "Удаление информации о курсах валют")
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub txtDATEK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATEK.TextChanged
        ' Each edit of the date box is passed to FiltrInputDate, and leaving the box applies
        ' FormatInputDate. The date text therefore reaches Check and FindKod in the form those
        ' helpers produce.
        FiltrInputDate(txtDATEK)
    End Sub

    Private Sub txtDATEK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATEK.LostFocus
        FormatInputDate(txtDATEK)
    End Sub

    Private Sub txtDATEK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDATEK.KeyDown
        ' Enter moves focus in a cycle: code, then date, then rate, then quantity, then back to
        ' code. The form and combo KeyPress handlers swallow the Enter character itself.
        If e.KeyCode = Keys.Enter Then
            txtOKURS.Focus()
        End If
    End Sub

    Private Sub txtDATEK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDATEK.GotFocus
        ' Setting the selection length to zero on entry keeps the existing text from being
        ' selected, so typing inserts instead of replacing the whole value.
        txtDATEK.SelectionLength = 0
    End Sub

    Private Sub txtOKURS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOKURS.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKOL.Focus()
        End If
    End Sub

    Private Sub txtOKURS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOKURS.GotFocus
        txtOKURS.SelectionLength = 0
    End Sub

    Private Sub txtOKURS_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOKURS.TextChanged
        ' The rate box is filtered with FiltrInputSum while typing and formatted with
        ' FormatInputKURS on leaving. The quantity box has a filter only, with no leave-time
        ' formatter.
        FiltrInputSum(txtOKURS)
    End Sub

    Private Sub txtOKURS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOKURS.LostFocus
        FormatInputKURS(txtOKURS)
    End Sub

    Private Sub txtKOL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKOL.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbKOD.Focus()
        End If
    End Sub

    Private Sub txtKOL_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKOL.GotFocus
        txtKOL.SelectionLength = 0
    End Sub

    Private Sub txtKOL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKOL.TextChanged
        FiltrInputNumber(txtKOL)
    End Sub

    Private Sub FrmVALUTAD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Marking Enter as handled stops the character from reaching default key processing. Focus
        ' movement is done in the KeyDown handlers.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

#Region "Параметры Мультивалютности"

    Private Sub cmbKOD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKOD.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtDATEK.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Fills the name box when focus leaves the combo, which covers a typed code. An unknown code
    ''' (non-zero RC from VALW_GetName) clears the name.
    ''' </summary>
    Private Sub cmbKOD_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKOD.LostFocus
        Dim RC As Integer
        Dim valw_NAME As String

        RC = VALW_GetName(Trim(cmbKOD.Text), valw_NAME)
        If RC = 0 Then
            txtNAME.Text = valw_NAME
        Else
            txtNAME.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Does the same lookup as the LostFocus handler, for a code picked from the list, so the name
    ''' updates without leaving the combo.
    ''' </summary>
    Private Sub cmbKOD_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKOD.SelectedIndexChanged
        Dim RC As Integer
        Dim valw_NAME As String

        RC = VALW_GetName(Trim(cmbKOD.Text), valw_NAME)
        If RC = 0 Then
            txtNAME.Text = valw_NAME
        Else
            txtNAME.Text = ""
        End If
    End Sub

    Private Sub cmbKOD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKOD.KeyPress
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' FindStringExact looks for the trimmed text among the loaded items. A code not in the list
    ''' only triggers a warning, and because e.Cancel is never set, focus can still leave and the
    ''' save can proceed.
    ''' </summary>
    Private Sub cmbKOD_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbKOD.Validating
        Dim indx As Integer

        If Len(cmbKOD.Text.Trim) > 0 Then
            indx = cmbKOD.FindStringExact(cmbKOD.Text.Trim)
            If indx < 0 Then
                MsgBox("Код валюты отсутствует в справочнике", MsgBoxStyle.Exclamation, Me.Text)
            End If
        End If
    End Sub

#End Region

End Class
