' A dialog that adds or edits one record held by stored procedures under three keys (resident ID,
' PS ID and record ID); a shared routine deletes one such record. Callers set the shared fields
' before the form opens. Load then checks the IDs, fills the lookup combos and, in edit mode,
' calls FillFields to show the stored row. The save button sends the inputs through Check and then
' to U_OBESPECH_INSERT or U_OBESPECH_UPDATE, reads a return code from the first result row, and
' refreshes FrmOBESPECH's grid on success. Focus-loss handlers keep the two sums and the rate
' KKURS consistent.
Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmOBESPECHD

    ''' <summary>
    ''' When True, ClsFields blanks the inputs after a successful insert so that the next record can
    ''' be typed in; when False, the entered values stay.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False
    ''' <summary>
    ''' Chooses between add mode (insert, with the add title and button text) and edit mode
    ''' (FillFields, then update). It is read both in Load and in cmdAdd_Click, so it must not
    ''' change while the form is open.
    ''' </summary>
    Public Shared Priz_ADD As Boolean = False
    ''' <summary>
    ''' Key of the record that FillFields, Edit and DeleteObespech work on. Add ignores it and
    ''' refreshes the grid with the OB_ID that the insert returns.
    ''' </summary>
    Public Shared ID_Saved As Integer = 0
    ''' <summary>
    ''' Must be positive or Load closes the form. It is passed to every procedure call. Because it
    ''' is Shared, DeleteObespech can use it without a form instance, and a value set for one
    ''' opening carries over to the next.
    ''' </summary>
    Public Shared RESIDENT_ID_Saved As Integer = 0
    ''' <summary>
    ''' Same rules as RESIDENT_ID_Saved. It also scopes the currency list loaded into cmbVALK and is
    ''' passed to FrmOBESPECH.Load_Grid.
    ''' </summary>
    Public Shared PS_ID_Saved As Integer = 0

    ' На форме используются объекты класса Common 
    Private Sub FrmOBESPECHD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each guard closes the form during Load and stops the rest of the setup.
        If RESIDENT_ID_Saved <= 0 Then
            MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        If PS_ID_Saved <= 0 Then
            MsgError("Не выбран Паспорт сделки.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        ' A False result from this REFRESH check closes the form, just as the two ID guards do.
        If VELVATIX.REFRESH.IsCurPS_Contract_From_Cmb() = False Then
            MsgError("Выбранный Паспорт сделки не является контрактным.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        ' Users with the AUDIT role can still open and view the record, but they cannot save it.
        If gUserRole = "AUDIT" Then
            Me.cmdAdd.Enabled = False
        End If

        Dim RC As Integer


        cmbKODOB.Items.Clear()
        ' A nonzero return stops Load at this point. The currency combos then stay empty, and both
        ' the mode title and FillFields are skipped.
        RC = Read_VIDOB(cmbKODOB)
        If RC <> 0 Then Exit Sub
        cmbKODOB.SelectedIndex = -1


        cmbVALP.Items.Clear()
        cmbNameVALP.Items.Clear()
        ' Code and name lists are filled side by side. The SelectedIndexChanged handlers copy an
        ' index from one list to the other, so the item positions in the two lists must match.
        ' Unlike the previous load, a failure here does not stop Load.
        RC = VALWRead_For_2(cmbVALP, cmbNameVALP)
        If RC = 0 Then
            cmbVALP.SelectedIndex = -1
            cmbNameVALP.SelectedIndex = -1
        End If

        cmbVALK.Items.Clear()
        cmbNameVALK.Items.Clear()


        ' Only the currencies returned for this resident and PS are offered for VALK. On success
        ' the first item is preselected, and through cmbVALK_SelectedIndexChanged the matching
        ' name is selected too.
        RC = DogovorVALKRead(RESIDENT_ID_Saved, PS_ID_Saved, 0, cmbVALK, cmbNameVALK)
        If RC = 0 Then
            cmbVALK.SelectedIndex = 0
        End If


        If Priz_ADD = True Then
            Me.Text = "Добавление обеспечения исполнения обязательств"
            Me.cmdAdd.Text = "Добавить"
        Else
            Me.Text = "Коррекция обеспечения исполнения обязательств"
            Me.cmdAdd.Text = "Записать"
            ' FillFields runs only after every combo is filled, because it selects items by their
            ' exact text.
            FillFields()
        End If

        Me.txtD_PRED.Focus()

    End Sub


    ''' <summary>
    ''' Reads the record by its three IDs and copies each column into its control. A NULL column
    ''' blanks the control. A stored code that is missing from its combo list gives FindStringExact
    ''' a result of -1, so no item is selected.
    ''' </summary>
    Private Sub FillFields()
        Dim gAdapter As SqlDataAdapter
        Dim gDS As New DataSet

        Try

            gAdapter = New SqlDataAdapter("EXECUTE U_OBESPECH_SELECT_BY_ID  @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", @PS_ID = " & PS_ID_Saved.ToString & ", @OB_ID = " & ID_Saved.ToString, gConString)
            gAdapter.Fill(gDS)
            ' When no row is found, the message is shown and the form closes. The Finally block
            ' below still runs.
            If gDS.Tables(0).Rows.Count <= 0 Then
                MsgError("Обеспечение не найдено. Обновите список Обеспечений исполнения обязательств.", Me.Text)
                Me.Close()
                Exit Sub

            End If


            'D_PRED
            If IsDBNull(gDS.Tables(0).Rows(0).Item("D_PRED")) Then
                txtD_PRED.Text = ""
            Else
                ' The stored date is shown as day, month and four-digit year separated by dots,
                ' which is the text layout the date box's own handlers work with.
                txtD_PRED.Text = Format(CDate(Trim(gDS.Tables(0).Rows(0).Item("D_PRED"))), "dd.MM.yyyy")
            End If

            'KODOB
            If IsDBNull(gDS.Tables(0).Rows(0).Item("KODOB")) Then
                cmbKODOB.SelectedIndex = -1
            Else
                ' Setting a combo index here raises SelectedIndexChanged. For the currency combos,
                ' that handler moves the paired name combo to the same index.
                cmbKODOB.SelectedIndex = cmbKODOB.FindStringExact(Trim(gDS.Tables(0).Rows(0).Item("KODOB")))
            End If

            'VALP
            If IsDBNull(gDS.Tables(0).Rows(0).Item("VALP")) Then
                cmbVALP.SelectedIndex = -1
            Else
                cmbVALP.SelectedIndex = cmbVALP.FindStringExact(Trim(gDS.Tables(0).Rows(0).Item("VALP")))
            End If

            'SUMP
            If IsDBNull(gDS.Tables(0).Rows(0).Item("SUMP")) Then
                txtSUMP.Text = ""
            Else
                ' Sums and the rate are shown as trimmed column text. Unlike typed input, they do
                ' not pass through the Common formatting routines.
                txtSUMP.Text = Trim(gDS.Tables(0).Rows(0).Item("SUMP"))
            End If

            'VALK
            If IsDBNull(gDS.Tables(0).Rows(0).Item("VALK")) Then
                cmbVALK.SelectedIndex = -1
            Else
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(gDS.Tables(0).Rows(0).Item("VALK")))
            End If

            'SUMK
            If IsDBNull(gDS.Tables(0).Rows(0).Item("SUMK")) Then
                txtSUMK.Text = ""
            Else
                txtSUMK.Text = Trim(gDS.Tables(0).Rows(0).Item("SUMK"))
            End If

            'KKURS
            If IsDBNull(gDS.Tables(0).Rows(0).Item("KKURS")) Then
                tbKKURS.Text = ""
            Else
                tbKKURS.Text = Trim(gDS.Tables(0).Rows(0).Item("KKURS"))
            End If


        Catch ex As Exception
            ' A failed read leaves the form open with whatever fields were filled before the
            ' error.
            MsgError("Ошибка при выполнении хранимой процедуры U_OBESPECH_SELECT_BY_ID: " & ControlChars.CrLf & ex.Message.ToString, Me.Text)
        Finally
            ' Runs on success and on error alike. Add, Edit and DeleteObespech end the same way.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' One button serves both modes; Priz_ADD decides which routine runs.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        If Priz_ADD = True Then
            Add()
        Else
            Edit()
        End If

    End Sub

    ''' <summary>
    ''' Validates the input, inserts the record and turns the procedure's return code into a
    ''' message. On success it refreshes the grid and optionally clears the fields, so several
    ''' records can be added without reopening the form.
    ''' </summary>
    Private Sub Add()
        Dim mAdapter As SqlDataAdapter
        Dim mDS As New DataSet

        If Check() = False Then Exit Sub

        Dim mRC As Integer
        Try


            ' The IDs, the date and the sums are built into the command text through
            ' FormatDateForSQL and FormatSumForSQL. The codes and the user name are sent as named
            ' parameters. @RC and @OB_ID are passed as 0, and their results are read from the
            ' first result row.
            mAdapter = New SqlDataAdapter("EXECUTE U_OBESPECH_INSERT @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & ", @PS_ID         = " & PS_ID_Saved.ToString & ", @D_PRED        = " & FormatDateForSQL(Me.txtD_PRED.Text.Trim) & ", @KODOB         = @KODOB, @VALP          = @VALP, @VALK          = @VALK,  @SUMP          = " & FormatSumForSQL(Me.txtSUMP.Text.Trim) & ", @SUMK          = " & FormatSumForSQL(Me.txtSUMK.Text.Trim) & ", @KKURS         = " & FormatSumForSQL(Me.tbKKURS.Text.Trim) & ", @USER_ID" & Chr(9) & "    = @USER_ID, @RC            = 0, @OB_ID         = 0", gConString)
            mAdapter.SelectCommand.Parameters.AddWithValue("@KODOB", Me.cmbKODOB.Text.Trim)
            mAdapter.SelectCommand.Parameters.AddWithValue("@VALP", Me.cmbVALP.Text.Trim)
            ' An empty currency text is sent as NULL rather than as an empty string.
            mAdapter.SelectCommand.Parameters.AddWithValue("@VALK", IIf(Me.cmbVALK.Text.Trim.Length = 0, DBNull.Value, Me.cmbVALK.Text.Trim))
            ' Concatenating with an empty string turns a Nothing user name into an empty string.
            mAdapter.SelectCommand.Parameters.AddWithValue("@USER_ID", "" & gAppUserName)
            mAdapter.Fill(mDS)
            ' If the procedure returns no table or no row, this line throws, and the Catch block
            ' reports it.
            mRC = CInt(mDS.Tables(0).Rows(0).Item("RC"))
            ' 0 means success. The known error codes each get a message, and when a lookup code is
            ' missing, focus moves to the field that holds it. Any other code is reported with the
            ' return value for diagnosis.
            Select Case mRC
                Case 10 'NO INSERT
                    MsgError("Ошибка при добавлении.", Me.Text)
                Case 20
                    MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                Case 40
                    MsgError("Код валюты обеспечения отсутствует в справочнике.", Me.Text)
                    Me.cmbVALP.Focus()
                Case 41
                    MsgError("Код валюты цены контракта отсутствует в справочнике.", Me.Text)
                    Me.cmbVALK.Focus()
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                Case 310
                    MsgError("Код вида обеспечения отсутствует в справочнике.", Me.Text)
                    Me.cmbKODOB.Focus()
                Case 0
                    MsgBox("Обеспечение добавлено в базу данных.", MsgBoxStyle.Information + vbOKOnly, Me.Text)
                    ' The grid is reloaded with the OB_ID of the new record taken from the result
                    ' row. The form itself stays open.
                    FrmOBESPECH.Load_Grid(CInt(mDS.Tables(0).Rows(0).Item("OB_ID")), PS_ID_Saved)
                    ' The cleared fields do not include cmbVALK, so the contract currency carries
                    ' over to the next entry.
                    ClsFields()
                    Me.txtD_PRED.Focus()
                Case Else
                    MsgError("Необработанный код возврата процедуры U_OBESPECH_INSERT: " & mRC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_OBESPECH_INSERT: " & ControlChars.CrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Works like Add but updates the record ID_Saved. It reads no new ID and has no case for code
    ''' 20. On success the fields keep their values and the grid is reloaded with the same ID.
    ''' </summary>
    Private Sub Edit()
        Dim gAdapter As SqlDataAdapter
        Dim gDS As New DataSet

        If Check() = False Then Exit Sub

        Dim RC As Integer
        Try

            gAdapter = New SqlDataAdapter("EXECUTE U_OBESPECH_UPDATE @RESIDENT_ID   = " & RESIDENT_ID_Saved.ToString & ", @PS_ID         = " & PS_ID_Saved.ToString & ", @OB_ID         = " & ID_Saved.ToString & ", @D_PRED        = " & FormatDateForSQL(Me.txtD_PRED.Text.Trim) & ", @KODOB         = @KODOB, @VALP          = @VALP, @VALK          = @VALK,  @SUMP          = " & FormatSumForSQL(Me.txtSUMP.Text.Trim) & ", @SUMK          = " & FormatSumForSQL(Me.txtSUMK.Text.Trim) & ", @KKURS         = " & FormatSumForSQL(Me.tbKKURS.Text.Trim) & ", @USER_ID" & Chr(9) & "    = @USER_ID, @RC            = 0", gConString)
            gAdapter.SelectCommand.Parameters.AddWithValue("@KODOB", Me.cmbKODOB.Text.Trim)
            gAdapter.SelectCommand.Parameters.AddWithValue("@VALP", Me.cmbVALP.Text.Trim)
            gAdapter.SelectCommand.Parameters.AddWithValue("@VALK", IIf(Me.cmbVALK.Text.Trim.Length = 0, DBNull.Value, Me.cmbVALK.Text.Trim))
            gAdapter.SelectCommand.Parameters.AddWithValue("@USER_ID", "" & gAppUserName)

            gAdapter.Fill(gDS)
            RC = CInt(gDS.Tables(0).Rows(0).Item("RC"))
            Select Case RC
                Case 10
                    MsgError("Ошибка при редактировании.", Me.Text)
                Case 40
                    MsgError("Код валюты обеспечения отсутствует в справочнике.", Me.Text)
                    Me.cmbVALP.Focus()
                Case 41
                    MsgError("Код валюты цены контракта отсутствует в справочнике.", Me.Text)
                    Me.cmbVALK.Focus()
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                Case 310
                    MsgError("Код вида обеспечения отсутствует в справочнике.", Me.Text)
                    Me.cmbKODOB.Focus()
                Case 0
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information + vbOKOnly, Me.Text)
                    FrmOBESPECH.Load_Grid(ID_Saved, PS_ID_Saved)
                    Me.txtD_PRED.Focus()
                Case Else
                    MsgError("Необработанный код возврата процедуры U_OBESPECH_UPDATE: " & RC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_OBESPECH_UPDATE: " & ControlChars.CrLf & ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the record named by the three shared IDs, so a caller can run it without opening
    ''' this form. The confirmation uses DefaultButton2, which makes Cancel the default, and any
    ''' answer other than OK aborts.
    ''' </summary>
    Public Shared Sub DeleteObespech()
        Dim mAdapter As SqlDataAdapter
        Dim mDS As New DataSet
        Dim mRC As Integer

        If MsgBox("Вы действительно хотите удалить обеспечение ?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, "Удаление обеспечения") <> MsgBoxResult.Ok Then Exit Sub

        Try

            mAdapter = New SqlDataAdapter("EXECUTE U_OBESPECH_DELETE  @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & ", @PS_ID       = " & PS_ID_Saved.ToString & ", @OB_ID       = " & ID_Saved.ToString & ", @USER_ID" & Chr(9) & "    = @USER_ID,  @RC          = 0", gConString)
            mAdapter.SelectCommand.Parameters.AddWithValue("@USER_ID", "" & gAppUserName)
            mAdapter.Fill(mDS)
            mRC = CInt(mDS.Tables(0).Rows(0).Item("RC"))
            Select Case mRC
                Case 10
                    MsgError("Ошибка при удалении обеспечения.", "Удаление обеспечения")
                Case 0
                    ' After a deletion the grid is reloaded with zero for both arguments instead
                    ' of a record ID.
                    FrmOBESPECH.Load_Grid(0, 0)
                    MsgBox("Изменения внесены в базу данных.", MsgBoxStyle.Information + vbOKOnly, "Удаление обеспечения")
                Case Else
                    MsgError("Необработанный код возврата процедуры U_OBESPECH_DELETE: " & mRC.ToString, "Сообщение для программиста")
            End Select

        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_OBESPECH_DELETE: " & ControlChars.CrLf & ex.Message.ToString, "Удаление Обеспечения")
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Checks the fields in screen order and stops at the first failure. Each failure beeps, shows
    ''' a message, moves focus to the field and returns False. The return value is preset to False,
    ''' so every Exit Function returns False.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If Me.txtD_PRED.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректное значение даты.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
            Me.txtD_PRED.Focus()
            Exit Function
        End If

        If Me.cmbKODOB.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код вида обеспечения.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
            Me.cmbKODOB.Focus()
            Exit Function
        End If

        If Me.cmbVALP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты обеспечения.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
            Me.cmbVALP.Focus()
            Exit Function
        End If

        If Me.txtSUMP.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма в валюте обеспечения.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
            Me.txtSUMP.Focus()
            Exit Function
        Else
            Try
                ' CDbl throws on text it cannot parse. The Catch block treats that exactly like a
                ' zero or negative sum.
                If CDbl(Me.txtSUMP.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
                    Me.txtSUMP.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
                Me.txtSUMP.Focus()
                Exit Function
            End Try
        End If

        'VALK, SUMK
        If Me.cmbVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены контракта.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
            Me.cmbVALK.Focus()
            Exit Function
        End If

        ' The name combo is empty when the typed code matched no item, because the index sync and
        ' cmbVALK_Validated both clear the name in that case. This is how a typed currency missing
        ' from the list is caught.
        If cmbNameVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты отсутствует в справочнике.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
            Me.cmbVALK.Focus()
            Exit Function
        End If

        If Me.txtSUMK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует сумма платежа в валюте цены контракта.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
            Me.txtSUMK.Focus()
            Exit Function
        Else
            Try
                If CDbl(Me.txtSUMK.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
                    Me.txtSUMK.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
                Me.txtSUMK.Focus()
                Exit Function
            End Try

        End If


        ' The rate must be present and greater than zero. The same parse-and-catch pattern as for
        ' the sums applies.
        If Me.tbKKURS.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не заполнен Кросс-курс.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
            Me.tbKKURS.Focus()
            Exit Function
        Else
            Try
                If CDbl(Me.tbKKURS.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
                    Me.tbKKURS.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
                Me.tbKKURS.Focus()
                Exit Function
            End Try
        End If

        ' Matching currency codes require a rate of exactly 1, and different codes forbid 1. For
        ' example, two identical codes with a rate of 0.5 are rejected here, and two different
        ' codes with a rate of 1 are rejected by the next check.
        If Me.cmbVALP.Text.Trim = Me.cmbVALK.Text.Trim And CDbl(Me.tbKKURS.Text) <> 1 Then
            Beep()
            MsgBox("Некорректное значение Кросс-курса. " & Chr(13) & Chr(10) & "Кросс-курс должен быть = 1 т.к. код валюты платежа и код валюты цены контракта совпадают.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
            Me.tbKKURS.Focus()
            Exit Function
        End If
        If Me.cmbVALP.Text.Trim <> Me.cmbVALK.Text.Trim And CDbl(Me.tbKKURS.Text) = 1 Then
            Beep()
            MsgBox("Некорректное значение Кросс-курса. " & Chr(13) & Chr(10) & "Кросс-курс не должен быть = 1 т.к. код валюты платежа и код валюты цены контракта не совпадают.", MsgBoxStyle.Exclamation + vbOKOnly, Me.Text)
            Me.tbKKURS.Focus()
            Exit Function
        End If


        Check = True

    End Function

    ''' <summary>
    ''' Clears the date, the type code, VALP and all three numbers, but only when Priz_Clear_Fields
    ''' is set.
    ''' </summary>
    Private Sub ClsFields()

        If Not Priz_Clear_Fields Then Exit Sub

        Me.txtD_PRED.Text = ""
        Me.cmbKODOB.SelectedIndex = -1
        Me.cmbVALP.SelectedIndex = -1
        Me.txtSUMP.Text = ""
        Me.txtSUMK.Text = ""
        Me.tbKKURS.Text = ""

    End Sub


    Private Sub txtD_PRED_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtD_PRED.TextChanged
        ' Each TextChanged handler passes its box to a Common filter routine, and the matching
        ' LostFocus handler passes it to a Common format routine.
        Common.FiltrInputDate(Me.txtD_PRED)
    End Sub
    Private Sub txtD_PRED_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_PRED.LostFocus
        Common.FormatInputDate(Me.txtD_PRED)
    End Sub
    Private Sub txtD_PRED_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_PRED.GotFocus
        ' Places the caret without a selection when the box gains focus; the other input boxes do
        ' the same.
        Me.txtD_PRED.SelectionLength = 0
    End Sub
    Private Sub txtD_PRED_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtD_PRED.KeyDown
        ' Enter moves focus along a fixed chain: date, type code, VALP, SUMP, VALK, SUMK, rate,
        ' then back to the date.
        If e.KeyCode = Keys.Enter Then Me.cmbKODOB.Focus()
    End Sub

    Private Sub cmbKODOB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbKODOB.KeyPress
        ' Marks the Enter character as handled once the KeyDown handler has already moved focus;
        ' the other KeyPress handlers below do the same.
        If CStr(e.KeyChar) = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbKODOB_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKODOB.KeyDown
        If e.KeyCode = Keys.Enter Then Me.cmbVALP.Focus()
    End Sub

    Private Sub cmbVALP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALP.KeyPress
        If CStr(e.KeyChar) = Chr(13) Then e.Handled = True
    End Sub
    Private Sub cmbVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALP.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtSUMP.Focus()
    End Sub

    Private Sub txtSUMP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSUMP.TextChanged
        Common.FiltrInputSum(Me.txtSUMP)
    End Sub
    ''' <summary>
    ''' After formatting: if the currencies match, the rate becomes 1 and SUMK is copied from SUMP.
    ''' Otherwise, when both sums are present, the rate is SUMK/SUMP to 8 decimals; for example,
    ''' SUMP 200 and SUMK 150 give 0.75000000. A SUMP of zero sets the rate to 0 instead of
    ''' dividing.
    ''' </summary>
    Private Sub txtSUMP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP.LostFocus
        Common.FormatInputSum(Me.txtSUMP)

        If Me.cmbVALP.Text.Trim = Me.cmbVALK.Text.Trim And Me.txtSUMP.Text.Trim.Length > 0 Then
            tbKKURS.Text = CDec("1").ToString("N8")
            Me.txtSUMK.Text = Me.txtSUMP.Text
        ElseIf Me.txtSUMP.Text.Trim.Length > 0 And Me.txtSUMK.Text.Trim.Length > 0 Then
            If CDec(Me.txtSUMP.Text.Trim) > 0 Then
                tbKKURS.Text = (CDec(txtSUMK.Text) / CDec(txtSUMP.Text)).ToString("N8")
            Else
                Me.tbKKURS.Text = CDec("0").ToString("N8")
            End If
        End If
    End Sub
    Private Sub txtSUMP_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP.GotFocus
        Me.txtSUMP.SelectionLength = 0
    End Sub
    Private Sub txtSUMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMP.KeyDown
        If e.KeyCode = Keys.Enter Then Me.cmbVALK.Focus()
    End Sub

    Private Sub txtSUMK_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSUMK.TextChanged
        Common.FiltrInputSum(Me.txtSUMK)
    End Sub
    Private Sub txtSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK.LostFocus
        ' Uses the same rule as the SUMP handler, but the matching-currency test needs VALK to be
        ' non-empty. In that case a typed SUMK is overwritten with SUMP.
        Common.FormatInputSum(Me.txtSUMK)

        If Me.cmbVALP.Text.Trim = Me.cmbVALK.Text.Trim And Me.cmbVALK.Text.Trim.Length > 0 Then
            tbKKURS.Text = CDec("1").ToString("N8")
            Me.txtSUMK.Text = Me.txtSUMP.Text
        ElseIf Me.txtSUMP.Text.Trim.Length > 0 And Me.txtSUMK.Text.Trim.Length > 0 Then
            If CDec(Me.txtSUMP.Text.Trim) > 0 Then
                tbKKURS.Text = (CDec(txtSUMK.Text) / CDec(txtSUMP.Text)).ToString("N8")
            Else
                Me.tbKKURS.Text = CDec("0").ToString("N8")
            End If
        End If

    End Sub
    Private Sub txtSUMK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK.GotFocus
        Me.txtSUMK.SelectionLength = 0
    End Sub
    Private Sub txtSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then Me.tbKKURS.Focus()
    End Sub

    Private Sub FrmOBESPECHD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If CStr(e.KeyChar) = Chr(13) Then e.Handled = True
    End Sub

    Private Sub cmbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the name combo on the same item as the code combo. The reverse handler below does the
    ''' opposite. Setting an index to its current value raises no further change event, so the pair
    ''' does not loop.
    ''' </summary>
    Private Sub cmbVALP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVALP.SelectedIndexChanged
        cmbNameVALP.SelectedIndex = cmbVALP.SelectedIndex
    End Sub

    ''' <summary>
    ''' Resolves typed text to the list item with exactly that text. An unknown code gives a
    ''' message, returns focus to the box and clears the name. Empty text only clears the name.
    ''' </summary>
    Private Sub cmbVALP_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALP.Validated

        If Me.cmbVALP.Text.Trim.Length <> 0 Then

            Me.cmbVALP.SelectedIndex = Me.cmbVALP.FindStringExact(Me.cmbVALP.Text.Trim)

            If Me.cmbVALP.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в справочнике.", "Сообщение")
                Me.cmbVALP.Focus()
                Me.cmbNameVALP.SelectedIndex = -1
            End If

        Else
            Me.cmbNameVALP.SelectedIndex = -1
        End If

    End Sub

    Private Sub cmbNameVALP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameVALP.SelectedIndexChanged
        cmbVALP.SelectedIndex = cmbNameVALP.SelectedIndex
    End Sub

    Private Sub cmbVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVALK.SelectedIndexChanged
        cmbNameVALK.SelectedIndex = cmbVALK.SelectedIndex
    End Sub
    Private Sub cmbVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbVALK.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtSUMK.Focus()
    End Sub
    Private Sub cmbVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbVALK.KeyPress
        If CStr(e.KeyChar) = Chr(13) Then e.Handled = True
    End Sub
    ''' <summary>
    ''' When the contract currency matches the security currency, the rate is forced to 1 and SUMK
    ''' is copied from SUMP, even if SUMP is empty.
    ''' </summary>
    Private Sub cmbVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.LostFocus

        If Me.cmbVALP.Text.Trim = Me.cmbVALK.Text.Trim And Me.cmbVALK.Text.Trim.Length > 0 Then
            Me.tbKKURS.Text = CDec("1").ToString("N8")
            Me.txtSUMK.Text = Me.txtSUMP.Text
        End If


    End Sub
    ''' <summary>
    ''' Same resolution as cmbVALP_Validated, applied to the contract currency and its name combo.
    ''' </summary>
    Private Sub cmbVALK_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbVALK.Validated
        If Me.cmbVALK.Text.Trim.Length <> 0 Then

            Me.cmbVALK.SelectedIndex = Me.cmbVALK.FindStringExact(Me.cmbVALK.Text.Trim)

            If Me.cmbVALK.SelectedIndex < 0 Then
                MsgError("Код валюты отсутствует в списке.", "Сообщение")
                Me.cmbVALK.Focus()
                Me.cmbNameVALK.SelectedIndex = -1
            End If

        Else
            Me.cmbNameVALK.SelectedIndex = -1
        End If
    End Sub

    Private Sub cmbNameVALK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNameVALK.SelectedIndexChanged
        Me.cmbVALK.SelectedIndex = Me.cmbNameVALK.SelectedIndex
    End Sub
    Private Sub cmbNameVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbNameVALK.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtSUMK.Focus()
    End Sub
    Private Sub cmbNameVALK_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbNameVALK.KeyPress
        If CStr(e.KeyChar) = Chr(13) Then e.Handled = True
    End Sub


    Private Sub tbKKURS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKKURS.TextChanged
        Common.FiltrInputSum(tbKKURS)
    End Sub
    Private Sub tbKKURS_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.GotFocus
        tbKKURS.SelectionLength = 0
    End Sub
    Private Sub tbKKURS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKKURS.KeyDown
        If e.KeyCode = Keys.Enter Then Me.txtD_PRED.Focus()
    End Sub
    ''' <summary>
    ''' First, if SUMK is blank, it is computed as rate × SUMP to 2 decimals. The second block then
    ''' sees SUMK filled and recomputes the rate as SUMK/SUMP. For example, a rate of 0.3333 with
    ''' SUMP 10 gives SUMK 3.33 and then a rate of 0.33300000. When SUMK was already filled, a typed
    ''' rate is simply replaced.
    ''' </summary>
    Private Sub tbKKURS_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKKURS.LostFocus
        Common.FormatInputKOEF(tbKKURS)

        If Me.txtSUMP.Text.Trim.Length > 0 And Me.tbKKURS.Text.Trim.Length > 0 And Me.txtSUMK.Text.Trim.Length = 0 Then
            If Me.cmbVALP.Text.Trim = Me.cmbVALK.Text.Trim Then
                Me.tbKKURS.Text = CDec("1").ToString("N8")
                Me.txtSUMK.Text = Me.txtSUMP.Text
            Else
                Me.txtSUMK.Text = (CDec(tbKKURS.Text) * CDec(txtSUMP.Text)).ToString("N2")
            End If
        End If

        If Me.txtSUMP.Text.Trim.Length > 0 And Me.txtSUMK.Text.Trim.Length > 0 Then
            If Me.cmbVALP.Text.Trim = Me.cmbVALK.Text.Trim Then
                tbKKURS.Text = CDec("1").ToString("N8")
                Me.txtSUMK.Text = Me.txtSUMP.Text
            ElseIf CDec(Me.txtSUMP.Text.Trim) > 0 Then
                tbKKURS.Text = (CDec(txtSUMK.Text) / CDec(txtSUMP.Text)).ToString("N8")
            Else
                Me.tbKKURS.Text = CDec("0").ToString("N8")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same forcing rule as cmbVALK_LostFocus, for when focus leaves the name combo.
    ''' </summary>
    Private Sub cmbNameVALK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNameVALK.LostFocus
        If Me.cmbVALP.Text.Trim = Me.cmbVALK.Text.Trim And Me.cmbVALK.Text.Trim.Length > 0 Then
            tbKKURS.Text = CDec("1").ToString("N8")
            Me.txtSUMK.Text = Me.txtSUMP.Text
        End If
    End Sub
End Class
End Namespace
