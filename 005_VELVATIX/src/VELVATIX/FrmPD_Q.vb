' Shows a dialog that puts one PD, given by the shared RESIDENT_ID_Saved and ID_Saved, either into
' a new SPR or into an existing SPR picked from a list. Load first works out PS_ID, then fills the
' list of existing SPR rows and asks a stored procedure for the next free number, both keyed on
' resident and PS_ID. On confirm, Check validates the chosen branch. SPR_ID and the date come from
' the text boxes, or from the DS_SPR row behind the combo, and are passed to FrmPD.PDAddToSPR. The
' shared Flag_OK then decides whether the dialog closes.
Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmPD_Q
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The caller sets these before showing the form, because Load and both stored procedure calls
    ''' read them.
    ''' </summary>
    Public Shared RESIDENT_ID_Saved As Integer = 0
    Public Shared ID_Saved As Integer = 0
    ''' <summary>
    ''' Comes from DefPS_ID_For_PD in Load and is sent to both stored procedures and to PDAddToSPR.
    ''' </summary>
    Private PS_ID As Integer = 0

    ''' <summary>
    ''' Rows stay in the same order as the combo items, so cmbSPR_CONFIRM.SelectedIndex is also a
    ''' row index here.
    ''' </summary>
    Private DS_SPR As New DataSet

    Private SPR_ID As Integer
    Private D_PRED As String = ""


    ''' <summary>
    ''' Shared, so code outside this form can set it; cmdSPR_Click resets it before each attempt.
    ''' </summary>
    Public Shared Flag_OK As Boolean = False


    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub FrmPD_Q_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lbQuestion.Text = "Вы хотите" & vbCrLf & _
        "включить ПД в новую Справку о ПД или" & vbCrLf & _
        "включить ПД в существующую Справку о ПД" & vbCrLf & _
        "?"

        'Определение фонда для ПД
        PS_ID = DefPS_ID_For_PD(ID_Saved)


        ' PS_ID must already be set here, since Load_Cmb and NextFreeNSPR_PD both send it.
        Load_Cmb()
        ' No existing SPR is preselected, so Check rejects the existing-SPR branch until the user
        ' picks one.
        cmbSPR_CONFIRM.SelectedIndex = -1

        'Получение номера новой (автоматически вычисляемой) справки о подтверждающих документах
        Try
            Dim NSPR1 As Integer = NextFreeNSPR_PD()
            ' A failure returns -1 and any non-positive number leaves the box empty, which Check
            ' then rejects; for example a returned 0 gives an empty box.
            If NSPR1 > 0 Then
                tbNumberSpravki.Text = NSPR1.ToString.Trim
            Else
                tbNumberSpravki.Text = ""
            End If

        Catch ex As Exception
            tbNumberSpravki.Text = ""
        End Try

        ' The new SPR date defaults to today.
        tbD_PRED.Text = Format(Date.Now, "dd.MM.yyyy")

        ' Setting this raises CheckedChanged, which shows the number and date fields.
        RadioBtnNewSPR.Checked = True

    End Sub

#Region "Получение номера новой (автоматически вычисляемой) справки о подтверждающих документах"
    'Получение номера новой (автоматически вычисляемой) справки о подтверждающих документах
    Private Function NextFreeNSPR_PD() As Integer

        Dim DS As New DataSet
        Dim DA As SqlDataAdapter
        Dim NEXTNSPR As Integer = -1

        Try
            ' The connection is not opened here; the adapter opens and closes it itself for Fill.
            DA = New SqlDataAdapter("EXECUTE U_SPR_CONFIRM_DEF_SPR_ID @RESIDENT_ID = @RESIDENT_ID , @PS_ID = @PS_ID", gConString)
            DA.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            DA.SelectCommand.Parameters.AddWithValue("@PS_ID", PS_ID)
            DA.Fill(DS)
            ' Only the first row is read; an empty result throws, and the Catch turns that into -1
            ' plus an error message.
            NEXTNSPR = Convert.ToInt32(DS.Tables(0).Rows(0)("SPR_ID"))

        Catch Ex As Exception
            NEXTNSPR = -1
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_DEF_SPR_ID: " & vbCrLf & Ex.Message.ToString, "Сообщение об ошибке")
        Finally
            ' Closing in Finally leaves the shared gConString closed for the next caller on every
            ' path.
            gConString.Close()
        End Try
        Return NEXTNSPR
    End Function
#End Region

#Region "Заполнение Cmb данными из таблицы U_SPR_CONFIRM"
    'Заполнение Cmb данными из таблицы U_SPR_CONFIRM
    Private Sub Load_Cmb()

        Me.cmbSPR_CONFIRM.Items.Clear()

        Try
            ' Opened by hand here, so the early Exit Sub below still reaches the Finally that
            ' closes it.
            gConString.Open()
            Dim DA As New SqlDataAdapter("EXECUTE U_SPR_CONFIRM_SELECT @RESIDENT_ID = @RESIDENT_ID , @PS_ID = @PS_ID", gConString)
            DA.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            DA.SelectCommand.Parameters.AddWithValue("@PS_ID", PS_ID)
            DS_SPR.Clear()
            DA.Fill(DS_SPR, "U_SPR_CONFIRM")

            ' With no existing SPR for this resident and PS_ID, the existing-SPR option is
            ' disabled and the combo stays empty.
            If DS_SPR.Tables(0).Rows.Count = 0 Then
                RadioBtnOldSPR.Enabled = False
                Exit Sub
            End If

            Dim i As Integer
            ' Each label gives the SPR_ID and D_PRED formatted dd.MM.yyyy, plus a correction note
            ' when KOR_SPR trims to "*".
            For i = 0 To DS_SPR.Tables(0).Rows.Count - 1
                cmbSPR_CONFIRM.Items.Add( _
                    ("Справка № " & DS_SPR.Tables(0).Rows.Item(i).Item("SPR_ID").ToString.Trim & "  от " & _
                    Format(DS_SPR.Tables(0).Rows.Item(i).Item("D_PRED"), "dd.MM.yyyy")) & _
                    IIf(DS_SPR.Tables(0).Rows.Item(i).Item("KOR_SPR").ToString.Trim = "*", "  (с признаком корректировки)", ""))

            Next

        Catch Ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT: " & vbCrLf & Ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try

    End Sub
#End Region

#Region "Проверка на корректность данных"
    'Проверка на корректность данных
    Private Function Check() As Boolean
        Dim Res As Boolean = False

        ' Returns False at the first failed rule, after a beep, a message and focus on the bad
        ' field; only the checked branch is validated.
        If RadioBtnNewSPR.Checked Then

            If Me.tbNumberSpravki.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует номер cправки о подтверждающих документах.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                Me.tbNumberSpravki.Focus()
                Exit Function
            Else
                Try
                    Dim NSPR1 As Integer
                    ' CInt throws on text like "12a", and the Catch reports it; "0" parses but
                    ' fails the positive test.
                    NSPR1 = CInt(Me.tbNumberSpravki.Text.Trim)
                    If NSPR1 <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение номера справки.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                        Me.tbNumberSpravki.Focus()
                        Exit Function
                    End If

                Catch ex As Exception
                    Beep()
                    MsgBox("Некорректное значение номера справки", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                    Me.tbNumberSpravki.Focus()
                    Exit Function
                End Try

            End If

            If Me.tbD_PRED.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Некорректное значение даты.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                Me.tbD_PRED.Focus()
                Exit Function
            Else
                'Проверка на то, что дата справки не превышает текущую дату.
                If FormatDateForEqual(Me.tbD_PRED.Text.Trim) > FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                    ' A future date only warns; OK continues the checks and Cancel stops with
                    ' focus on the date.
                    Dim buttonClicked As Integer = CInt(MsgBox("Дата справки превышает текущую дату." & vbCrLf & vbCrLf & _
                    "Продолжить выполнение операции?", MsgBoxStyle.Information + MsgBoxStyle.OKCancel, "Предупреждающее сообщение"))

                    If buttonClicked <> CInt(MsgBoxResult.OK) Then
                        Me.tbD_PRED.Focus()
                        Exit Function
                    End If
                End If

                ' The formatted date string is compared with the fixed minimum-date literal as
                ' text.
                If FormatDateForEqual(Me.tbD_PRED.Text.Trim) < "20040615" Then
                    Beep()
                    MsgBox("Дата справки меньше 15.06.2004 .", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                    Me.tbD_PRED.Focus()
                    Exit Function
                End If
            End If
        End If

        ' Only non-empty combo text is checked here; the selected index is used later in
        ' cmdSPR_Click.
        If RadioBtnOldSPR.Checked Then
            If Me.cmbSPR_CONFIRM.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Не выбрана существующая Справка о ПД.", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
                Me.cmbSPR_CONFIRM.Focus()
                Exit Function
            End If
        End If

        Res = True
        Return Res

    End Function

#End Region

#Region "Включение таблицы с ПД в таблицу со Справками о ПД"
    'Включение таблицы с ПД в таблицу со Справками о ПД
    Private Sub cmdSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddSPR.Click

        If Not Check() Then
            Exit Sub
        End If

        ' A new SPR takes the typed number and a date formatted for SQL. An existing one takes
        ' SPR_ID from the matching DS_SPR row and sends an empty D_PRED.
        If RadioBtnNewSPR.Checked Then
            SPR_ID = CInt(Me.tbNumberSpravki.Text.Trim)
            D_PRED = FormatDateForSQL(Me.tbD_PRED.Text.Trim)
        Else
            SPR_ID = CInt(DS_SPR.Tables(0).Rows.Item(cmbSPR_CONFIRM.SelectedIndex).Item("SPR_ID"))
            D_PRED = ""
        End If

        ' Resetting first stops a True left by an earlier attempt from closing the form after a
        ' failed add.
        Flag_OK = False
        FrmPD.PDAddToSPR(RESIDENT_ID_Saved, ID_Saved, PS_ID, SPR_ID, D_PRED)
        ' The dialog stays open unless Flag_OK is True once PDAddToSPR returns, so the user can
        ' retry.
        If Flag_OK Then
            Close()
        End If

    End Sub
#End Region

#Region "Процедура закрытия формы"
    'Процедура закрытия формы
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Close()
    End Sub
#End Region

#Region "Процедура закрытия формы"
    'Процедура закрытия формы
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub
#End Region

#Region "Радиокнопка переключения между новой и существующей Справкой о ПД"
    'Радиокнопка переключения между новой и существующей Справкой о ПД
    Private Sub RadioBtnNewSPR_CheckedChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadioBtnNewSPR.CheckedChanged

        ' Shows the number and date inputs only for the new-SPR choice; they are hidden, not
        ' cleared.
        If RadioBtnNewSPR.Checked Then
            Me.LbNewSPR1.Visible = True
            Me.LbNewSPR2.Visible = True
            Me.tbNumberSpravki.Visible = True
            Me.tbD_PRED.Visible = True
        Else
            Me.LbNewSPR1.Visible = False
            Me.LbNewSPR2.Visible = False
            Me.tbNumberSpravki.Visible = False
            Me.tbD_PRED.Visible = False
        End If

    End Sub

    Private Sub RadioBtnOldSPR_CheckedChanged(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles RadioBtnOldSPR.CheckedChanged

        ' Shows the existing-SPR group and combo only while that choice is checked.
        If RadioBtnOldSPR.Checked Then
            Me.GBOldSPR.Visible = True
            Me.cmbSPR_CONFIRM.Visible = True
        Else
            Me.GBOldSPR.Visible = False
            Me.cmbSPR_CONFIRM.Visible = False
        End If
    End Sub
#End Region

    Private Sub tbNumberSpravki_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNumberSpravki.TextChanged
        ' Runs on every change, including the value set in Load.
        FiltrInputNumber(Me.tbNumberSpravki)
    End Sub

    Private Sub tbD_PRED_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_PRED.LostFocus

        ' The date is normalised before the minimum check, and focus is sent back to the field if
        ' the check fails.
        FormatInputDate(Me.tbD_PRED)

        'Проверка на то, что дата меньше 15.06.2004
        If FormatDateForEqual(Me.tbD_PRED.Text.Trim) < "20040615" Then
            Beep()
            MsgBox("Дата справки меньше 15.06.2004 .", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Me.Text)
            Me.tbD_PRED.Focus()
            Exit Sub
        End If

    End Sub

    Private Sub tbD_PRED_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_PRED.TextChanged
        FiltrInputDate(Me.tbD_PRED)
    End Sub
End Class
End Namespace
