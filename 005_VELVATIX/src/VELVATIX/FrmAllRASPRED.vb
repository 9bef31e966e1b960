' A dialog that runs a bulk allocation of ПД onto Платежи by calling up to four stored procedures,
' one for each kind of information: goods import, services import, goods export and services
' export. On load it fills the resident list, and choosing a resident refills the contract list
' from DS_DOG. The run button validates the choices and asks for two confirmations. It then
' resolves the selected rows into the shared RESIDENT_ID and DOG_ID and calls the checked
' procedures in a fixed order. Each procedure appends its counts to MsgFinal and adds to cntAll,
' which afterwards decides whether grids on other forms are reloaded.
Namespace VELVATIX
Public Class FrmAllRASPRED

    ''' <summary>
    ''' Row n of this set belongs to combo item n + 1, because item 0 is the "&lt; все &gt;" entry
    ''' added before loading; every SelectedIndex - 1 lookup depends on that offset.
    ''' </summary>
    Dim DS_Residents As New DataSet
    ''' <summary>
    ''' Filled by Read_DOGOVOR_For_Reports with the same one-item offset against cmbDOGOVOR; it only
    ''' holds rows once a specific resident has been chosen.
    ''' </summary>
    Dim DS_DOG As New DataSet

    ''' <summary>
    ''' RESIDENT_ID and DOG_ID are set in btnRun_Click just before the procedures run and are
    ''' formatted into every procedure call; 0 is sent when "&lt; все &gt;" is selected, matching
    ''' the confirmation text that promises all residents or all contracts.
    ''' </summary>
    Public Shared RESIDENT_ID As Integer = 0
    Public Shared DOG_ID As Integer = 0
    Public Shared DBEG As String = ""
    Public Shared DEND As String = ""
    Public Shared OST_NOTRASPRED As Integer = 0

    ''' <summary>
    ''' Summary text shown after a run; it is reset in btnRun_Click, and each Raspred_ method
    ''' appends two count lines to it.
    ''' </summary>
    Dim MsgFinal As String = ""
    ''' <summary>
    ''' Running total of CNT_PD + CNT_OPL over the procedures of one run; a value above 0 triggers
    ''' the grid reloads.
    ''' </summary>
    Dim cntAll As Integer = 0
    ''' <summary>
    ''' Shown in TxtWarning on load and reused as the text of the first of the two confirmation
    ''' prompts.
    ''' </summary>
    Dim MsgWarning1 As String = "Внимание!" & Chr(13) & Chr(10) & "Не рекомендуется использовать массовое распределение, если Вы выполняете распределение вручную!" & Chr(13) & Chr(10) & "Ранее выполненное распределение с остатком может быть безвозвратно утеряно без возможности восстановления!" & Chr(13) & Chr(10) & "Массовое распределение ПД на Платежи выполняется в календарной последовательности."


    Private Sub FrmAllRASPRED_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TxtWarning.Text = MsgWarning1

        cmbResidents.Items.Clear()
        ' The placeholder goes in first so that it stays at index 0 and the resident rows follow
        ' it.
        cmbResidents.Items.Add("< все >")

        ' Clearing the set first keeps rows from any earlier load from shifting the index-to-row
        ' mapping.
        DS_Residents.Clear()

        ' A nonzero return is treated as a load failure: the list is emptied and the method leaves
        ' before the contract list is set up.
        If VK.Read_Residents(cmbResidents, DS_Residents) <> 0 Then
            cmbResidents.Items.Clear()
            Exit Sub
        Else
            ' Selecting index 0 raises cmbResidents_SelectedIndexChanged, which already rebuilds
            ' the contract list; the lines below leave it in the same state, holding only "< все
            ' >".
            cmbResidents.SelectedIndex = 0
            cmbDOGOVOR.Items.Clear()
            cmbDOGOVOR.Items.Add("< все >")
            cmbDOGOVOR.SelectedIndex = 0
        End If

        ' The AUDIT role can open the form and set choices, but cannot start the allocation.
        If gUserRole = "AUDIT" Then
            btnRun.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Locks or unlocks the form's controls around a run so that no second run or close can start
    ''' while the procedures are executing.
    ''' </summary>
    Private Sub SetFormEnabled(ByVal pBool As Boolean)
        GbResidents.Enabled = pBool
        GbDogovor.Enabled = pBool
        GbRasp.Enabled = pBool
        TxtWarning.Enabled = pBool
        btnRun.Enabled = pBool
        btnClose.Enabled = pBool
        ' The role check is applied again so that re-enabling the form after a run never unlocks
        ' btnRun for AUDIT.
        If gUserRole = "AUDIT" Then btnRun.Enabled = False
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click

        Dim Flag_Chk As Boolean = False
        ' MsgText describes the chosen scope for the second confirmation; the first confirmation
        ' uses only the general warning.
        Dim MsgText As String = "Внимание!" & Chr(13) & Chr(10) & Chr(13) & Chr(10)

        ' An index above 0 means a real resident rather than "< все >"; a specific contract is
        ' only mentioned inside this branch, because the contract list holds real entries only
        ' after a resident is chosen.
        If cmbResidents.SelectedIndex > 0 Then

            MsgText = MsgText & "Массовое распределение будет выполнено для Участника ВЭД:  " & cmbResidents.Text.Trim & "," & Chr(13) & Chr(10) & Chr(13) & Chr(10)
            If cmbDOGOVOR.SelectedIndex > 0 Then
                MsgText = MsgText & "по Договору (контракту):  " & cmbDOGOVOR.Text.Trim & "," & Chr(13) & Chr(10) & Chr(13) & Chr(10)
            Else
                MsgText = MsgText & "по всем Договорам (контрактам)," & Chr(13) & Chr(10) & Chr(13) & Chr(10)
            End If
        Else
            MsgText = MsgText & "Массовое распределение будет выполнено для всех Участников ВЭД," & Chr(13) & Chr(10) & Chr(13) & Chr(10) _
                              & "по всем Договорам (контрактам)," & Chr(13) & Chr(10) & Chr(13) & Chr(10)
        End If

        MsgText = MsgText & "по типу информации:"

        ' Flag_Chk records that an earlier type was written, so a comma goes between names; with
        ' goods import and goods export checked the text reads "  Импорт товаров,  Экспорт
        ' товаров".
        If ChkImport.Checked Then
            MsgText = MsgText & "  Импорт товаров"
            Flag_Chk = True
        End If
        If ChkImportUsl.Checked Then
            If Flag_Chk Then MsgText = MsgText & ","
            MsgText = MsgText & "  Импорт услуг"
            Flag_Chk = True
        End If
        If ChkExport.Checked Then
            If Flag_Chk Then MsgText = MsgText & ","
            MsgText = MsgText & "  Экспорт товаров"
            Flag_Chk = True
        End If
        ' This is the last type in the sequence, so nothing can follow it and the flag is not set.
        If ChkExportUsl.Checked Then
            If Flag_Chk Then MsgText = MsgText & ","
            MsgText = MsgText & "  Экспорт услуг"
        End If
        MsgText = MsgText & "." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Подтвердите выполнение операции массового распределения ПД на Платежи."

        ' The first prompt repeats the warning shown in TxtWarning and adds the confirmation
        ' request.
        Dim msg As String = MsgWarning1 & Chr(13) & Chr(10) & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Подтвердите выполнение операции массового распределения ПД на Платежи."

        ' Validation runs before any prompt, so the user is never asked to confirm a run that
        ' cannot start.
        If Check() Then

            ' vbDefaultButton2 makes Cancel the default in both prompts, so pressing Enter
            ' declines. The warning comes first and the scope summary second, and the run starts
            ' only if both return OK.
            If MsgBox(msg, vbOKCancel + vbExclamation + vbDefaultButton2, Me.Text) = vbOK Then
                If MsgBox(MsgText, vbOKCancel + vbQuestion + vbDefaultButton2, Me.Text) = vbOK Then

                    ' The procedures run on the UI thread with a five-minute timeout each, so the
                    ' form is disabled and repainted first to show that it is busy.
                    SetFormEnabled(False)
                    Me.Refresh()
                    RESIDENT_ID = 0
                    ' The shared value is reset on every run so that a resident from an earlier
                    ' run cannot leak into an "< все >" run. For example, SelectedIndex 3 reads
                    ' row 2 of DS_Residents.
                    If cmbResidents.Text.Trim.Length <> 0 Then
                        If cmbResidents.SelectedIndex > 0 Then
                            RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
                        End If
                    End If
                    DOG_ID = 0
                    ' The lookup uses DS_DOG, which lines up with cmbDOGOVOR because
                    ' Fill_DOGOVOR_For_AllRASPRED loads both together.
                    If cmbDOGOVOR.SelectedIndex > 0 Then
                        DOG_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1).Item("DOG_ID")
                    End If
                    ' The counters are reset here rather than on load, so that each summary and
                    ' refresh decision covers this run only.
                    cntAll = 0
                    MsgFinal = "Распределение ПД на Платежи завершено." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Количество распределённых документов:" & Chr(13) & Chr(10) & Chr(13) & Chr(10)

                    ' The procedures run in this fixed order: goods import, services import, goods
                    ' export, services export. MsgFinal lists their results in the same order.
                    ' Each method catches its own exceptions, so a failure in one still lets the
                    ' later ones run.
                    If ChkImport.Checked Then Call Raspred_IMPORT_TOV()
                    If ChkImportUsl.Checked Then Call Raspred_IMPORT_USL()
                    If ChkExport.Checked Then Call Raspred_EXPORT_TOV()
                    If ChkExportUsl.Checked Then Call Raspred_EXPORT_USL()

                    MsgBox(MsgFinal, MsgBoxStyle.Information, Me.Text)

                    ' Grids are reloaded only when something was allocated and the run covered the
                    ' resident currently in use elsewhere, or all residents. Because Or does not
                    ' short-circuit, GetCurRESIDENT_ID is called even when RESIDENT_ID is 0.
                    If cntAll > 0 And (RESIDENT_ID = 0 Or RESIDENT_ID = VELVATIX.REFRESH.GetCurRESIDENT_ID()) Then
                        ' Each grid is reloaded with the ID it currently points at, taken from
                        ' REFRESH, so its current row can be kept after the data changes.
                        FrmSPR_CONFIRM.Load_Grid(VELVATIX.REFRESH.GetCurSPR_CONFIRM_PD_ID())
                        FrmPD.Load_Grid(VELVATIX.REFRESH.GetCurPD_ID())
                        FrmOplata.Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID())
                    End If

                    ' Controls are unlocked only after the summary is shown and the grids are
                    ' reloaded, so the user cannot start another run in between.
                    SetFormEnabled(True)
                    Me.Refresh()

                End If
            End If

        End If


    End Sub

    ''' <summary>
    ''' Returns True only when both checks pass; assigning to the function name sets the return
    ''' value, and each Exit Function leaves the False set at the start.
    ''' </summary>
    Private Function Check() As Boolean

        Check = False

        ' The contract list always holds at least "< все >" unless Fill_DOGOVOR_For_AllRASPRED
        ' emptied it after a failed load, so an empty list means the data could not be read.
        If cmbDOGOVOR.Items.Count < 1 Then
            Beep()
            MsgBox("Отсутствует информация для распределения.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Function
        End If

        ' At least one of the four types must be checked; otherwise no procedure would run, and
        ' the summary would list no counts.
        If ChkImport.Checked = False And ChkExport.Checked = False And ChkImportUsl.Checked = False And ChkExportUsl.Checked = False Then
            Beep()
            MsgBox("Укажите тип информации для массового распределения:" & Chr(13) & Chr(10) & "Импорт товаров и/или Экспорт товаров и/или Импорт услуг и/или Экспорт услуг.", MsgBoxStyle.Exclamation, Me.Text)
            ChkImport.Focus()
            Exit Function
        End If

        Check = True

    End Function

    ''' <summary>
    ''' Calls U_RASPRED_EXPORT_TOV for the shared RESIDENT_ID and DOG_ID and turns its RC into a
    ''' message. It then adds the CNT_PD and CNT_OPL from the same status row to MsgFinal and
    ''' cntAll.
    ''' </summary>
    Private Sub Raspred_EXPORT_TOV()

        Dim cmd As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim RC As Integer = 0

        Try

            ' The two IDs are integers formatted straight into the text, the user name is bound
            ' through @pUSER_ID, and @RC is passed as the literal 0.
            cmd = New SqlClient.SqlDataAdapter("EXECUTE U_RASPRED_EXPORT_TOV " & _
                                               " @RESIDENT_ID  = " & RESIDENT_ID.ToString & ", " & _
                                               " @DOG_ID        = " & DOG_ID.ToString & ", " & _
                                               " @USER_ID      = @pUSER_ID, " & _
                                               " @RC           = 0", gConString)
            ' Concatenating with "" turns a Nothing user name into an empty string before it is
            ' bound.
            cmd.SelectCommand.Parameters.AddWithValue("@pUSER_ID", gAppUserName & "")
            DS.Clear()
            ' The timeout is 5 * 60 = 300 seconds, giving a long allocation time to finish before
            ' SqlClient aborts it.
            cmd.SelectCommand.CommandTimeout = 5 * 60
            ' Fill opens the connection if it is closed and runs the EXECUTE, collecting every
            ' result set the procedure returns into DS.
            cmd.Fill(DS)

            ' Only the last result set's first row is read for RC and the counts, so any earlier
            ' result sets are ignored; an empty set raises an exception that the Catch reports.
            RC = Convert.ToInt32(DS.Tables(DS.Tables.Count - 1).Rows(0)("RC"))

            ' Each known nonzero code shows its own error text, 0 is silent, and any other value
            ' is shown with the procedure name under a title meant for the programmer.
            Select Case RC

                Case 10
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Платеж не найден.", Me.Text)

                Case 11
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Не определён Договор (контракт), на который ссылается Платеж.", Me.Text)

                Case 20
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "ПД не найден.", Me.Text)

                Case 22
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Не определён Договор (контракт), на который ссылается ПД.", Me.Text)

                Case 30
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Недопустимая сумма распределения.", Me.Text)

                Case 31
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Сумма распределения превышает остаток на Платеже.", Me.Text)

                Case 32
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Сумма распределения превышает остаток на ПД.", Me.Text)

                Case 40
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Код валюты цены контракта ПД отличен от Кода валюты цены контракта Платежа.", Me.Text)

                Case 41
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Договор (контракт) ПД отличен от Договора (контракта) Платежа.", Me.Text)

                Case 45
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Код валюты распределения отличен от Кода валюты цены контракта Платежа.", Me.Text)

                Case 50
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "По направлению, коду виду валютной операции и детализации кода Платеж не может быть распределен на ПД.", Me.Text)

                Case 51
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "По коду вида документа и детализации кода ПД не может быть распределен на Платеж.", Me.Text)

                Case 52
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Направление, код валютной операции и детализация кода Платежа не соотвествуют коду вида документа и детализации кода ПД.", Me.Text)

                Case 60
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Ошибка при распределении.", Me.Text)

                Case 70
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Нарушение баланса по Платежу.", Me.Text)

                Case 75
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Нарушение баланса по ПД.", Me.Text)

                Case 100
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт товаров)." & Chr(13) & Chr(10) & "Ошибка регистрации события.", Me.Text)


                Case 0
                    ' Успешно

                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_RASPRED_EXPORT_TOV: " & RC.ToString, "Сообщение для программиста")
            End Select

            ' The counts are appended whatever RC was, so the summary also shows them after an
            ' error code.
            MsgFinal = MsgFinal & "Экспорт товаров (ПД)" & Chr(9) & ":  " & DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_PD").ToString & Chr(13) & Chr(10)
            MsgFinal = MsgFinal & "Экспорт товаров (Платежи)" & Chr(9) & ":  " & DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_OPL").ToString & Chr(13) & Chr(10) & Chr(13) & Chr(10)

            ' Both items are Object values from the row; their sum is added to cntAll, which
            ' decides the refresh in btnRun_Click.
            cntAll = cntAll + (DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_PD") + DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_OPL"))

        Catch ex As Exception
            ' Any failure, including a timeout or a missing column, is shown and swallowed.
            ' Control returns to btnRun_Click, which then runs the next checked procedure.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_RASPRED_EXPORT_TOV:" & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            ' The connection is closed after every attempt, whether it succeeded or failed, so the
            ' next procedure starts from a closed connection.
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as Raspred_EXPORT_TOV against U_RASPRED_IMPORT_TOV; it is the first procedure
    ''' btnRun_Click calls when goods import is checked.
    ''' </summary>
    Private Sub Raspred_IMPORT_TOV()

        Dim cmd As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim RC As Integer = 0

        Try

            cmd = New SqlClient.SqlDataAdapter("EXECUTE U_RASPRED_IMPORT_TOV " & _
                                               " @RESIDENT_ID  = " & RESIDENT_ID.ToString & ", " & _
                                               " @DOG_ID        = " & DOG_ID.ToString & ", " & _
                                               " @USER_ID      = @pUSER_ID, " & _
                                               " @RC           = 0", gConString)
            cmd.SelectCommand.Parameters.AddWithValue("@pUSER_ID", gAppUserName & "")
            DS.Clear()
            cmd.SelectCommand.CommandTimeout = 5 * 60
            cmd.Fill(DS)

            ' The status row is read from the last result set, and the RC table below uses the
            ' same codes as the export procedures.
            RC = Convert.ToInt32(DS.Tables(DS.Tables.Count - 1).Rows(0)("RC"))

            Select Case RC

                Case 10
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Платеж не найден.", Me.Text)

                Case 11
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Не определён Договор (контракт), на который ссылается Платеж.", Me.Text)

                Case 20
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "ПД не найден.", Me.Text)

                Case 22
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Не определён Договор (контракт), на который ссылается ПД.", Me.Text)

                Case 30
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Недопустимая сумма распределения.", Me.Text)

                Case 31
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Сумма распределения превышает остаток на Платеже.", Me.Text)

                Case 32
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Сумма распределения превышает остаток на ПД.", Me.Text)

                Case 40
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Код валюты цены контракта ПД отличен от Кода валюты цены контракта Платежа.", Me.Text)

                Case 41
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Договор (контракт) ПД отличен от Договора (контракта) Платежа.", Me.Text)

                Case 45
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Код валюты распределения отличен от Кода валюты цены контракта Платежа.", Me.Text)

                Case 50
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "По направлению, коду виду валютной операции и детализации кода Платеж не может быть распределен на ПД.", Me.Text)

                Case 51
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "По коду вида документа и детализации кода ПД не может быть распределен на Платеж.", Me.Text)

                Case 52
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Направление, код валютной операции и детализация кода Платежа не соотвествуют коду вида документа и детализации кода ПД.", Me.Text)

                Case 60
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Ошибка при распределении.", Me.Text)

                Case 70
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Нарушение баланса по Платежу.", Me.Text)

                Case 75
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Нарушение баланса по ПД.", Me.Text)

                Case 100
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт товаров)." & Chr(13) & Chr(10) & "Ошибка регистрации события.", Me.Text)


                Case 0
                    ' Успешно

                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_RASPRED_IMPORT_TOV: " & RC.ToString, "Сообщение для программиста")
            End Select

            ' The labels name goods import; the counts come from the same row as RC.
            MsgFinal = MsgFinal & "Импорт товаров (ПД)" & Chr(9) & ":  " & DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_PD").ToString & Chr(13) & Chr(10)
            MsgFinal = MsgFinal & "Импорт товаров (Платежи)" & Chr(9) & ":  " & DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_OPL").ToString & Chr(13) & Chr(10) & Chr(13) & Chr(10)

            cntAll = cntAll + (DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_PD") + DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_OPL"))

        Catch ex As Exception
            ' The exception is shown and swallowed, so services import and the export procedures
            ' still run if they are checked.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_RASPRED_IMPORT_TOV:" & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence against U_RASPRED_EXPORT_USL; it runs last among the four when services export
    ''' is checked.
    ''' </summary>
    Private Sub Raspred_EXPORT_USL()

        Dim cmd As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim RC As Integer = 0

        Try

            cmd = New SqlClient.SqlDataAdapter("EXECUTE U_RASPRED_EXPORT_USL " & _
                                               " @RESIDENT_ID  = " & RESIDENT_ID.ToString & ", " & _
                                               " @DOG_ID        = " & DOG_ID.ToString & ", " & _
                                               " @USER_ID      = @pUSER_ID, " & _
                                               " @RC           = 0", gConString)
            cmd.SelectCommand.Parameters.AddWithValue("@pUSER_ID", gAppUserName & "")
            DS.Clear()
            cmd.SelectCommand.CommandTimeout = 5 * 60
            ' The connection is opened for this call and closed again in Finally, like the other
            ' three procedures.
            cmd.Fill(DS)

            ' RC is converted with Convert.ToInt32, so a null RC raises an exception that the
            ' Catch below reports.
            RC = Convert.ToInt32(DS.Tables(DS.Tables.Count - 1).Rows(0)("RC"))

            Select Case RC

                Case 10
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Платеж не найден.", Me.Text)

                Case 11
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Не определён Договор (контракт), на который ссылается Платеж.", Me.Text)

                Case 20
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "ПД не найден.", Me.Text)

                Case 22
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Не определён Договор (контракт), на который ссылается ПД.", Me.Text)

                Case 30
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Недопустимая сумма распределения.", Me.Text)

                Case 31
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Сумма распределения превышает остаток на Платеже.", Me.Text)

                Case 32
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Сумма распределения превышает остаток на ПД.", Me.Text)

                Case 40
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Код валюты цены контракта ПД отличен от Кода валюты цены контракта Платежа.", Me.Text)

                Case 41
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Договор (контракт) ПД отличен от Договора (контракта) Платежа.", Me.Text)

                Case 45
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Код валюты распределения отличен от Кода валюты цены контракта Платежа.", Me.Text)

                Case 50
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "По направлению, коду виду валютной операции и детализации кода Платеж не может быть распределен на ПД.", Me.Text)

                Case 51
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "По коду вида документа и детализации кода ПД не может быть распределен на Платеж.", Me.Text)

                Case 52
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Направление, код валютной операции и детализация кода Платежа не соотвествуют коду вида документа и детализации кода ПД.", Me.Text)

                Case 60
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Ошибка при распределении.", Me.Text)

                Case 70
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Нарушение баланса по Платежу.", Me.Text)

                Case 75
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Нарушение баланса по ПД.", Me.Text)

                Case 100
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Экспорт услуг)." & Chr(13) & Chr(10) & "Ошибка регистрации события.", Me.Text)


                Case 0
                    ' Успешно

                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_RASPRED_EXPORT_USL: " & RC.ToString, "Сообщение для программиста")
            End Select

            ' These services export lines come last in the summary because this procedure is
            ' called last.
            MsgFinal = MsgFinal & "Экспорт услуг (ПД)" & Chr(9) & ":  " & DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_PD").ToString & Chr(13) & Chr(10)
            MsgFinal = MsgFinal & "Экспорт услуг (Платежи)" & Chr(9) & ":  " & DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_OPL").ToString & Chr(13) & Chr(10) & Chr(13) & Chr(10)

            cntAll = cntAll + (DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_PD") + DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_OPL"))

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_RASPRED_EXPORT_USL:" & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            ' The connection is closed here after every attempt.
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Same sequence against U_RASPRED_IMPORT_USL; it is called second, after goods import.
    ''' </summary>
    Private Sub Raspred_IMPORT_USL()

        Dim cmd As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim RC As Integer = 0

        Try

            cmd = New SqlClient.SqlDataAdapter("EXECUTE U_RASPRED_IMPORT_USL " & _
                                               " @RESIDENT_ID  = " & RESIDENT_ID.ToString & ", " & _
                                               " @DOG_ID        = " & DOG_ID.ToString & ", " & _
                                               " @USER_ID      = @pUSER_ID, " & _
                                               " @RC           = 0", gConString)
            cmd.SelectCommand.Parameters.AddWithValue("@pUSER_ID", gAppUserName & "")
            DS.Clear()
            cmd.SelectCommand.CommandTimeout = 5 * 60
            cmd.Fill(DS)

            ' The status row comes from the last result set, as in the other three procedures.
            RC = Convert.ToInt32(DS.Tables(DS.Tables.Count - 1).Rows(0)("RC"))

            Select Case RC

                Case 10
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Платеж не найден.", Me.Text)

                Case 11
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Не определён Договор (контракт), на который ссылается Платеж.", Me.Text)

                Case 20
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "ПД не найден.", Me.Text)

                Case 22
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Не определён Договор (контракт), на который ссылается ПД.", Me.Text)

                Case 30
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Недопустимая сумма распределения.", Me.Text)

                Case 31
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Сумма распределения превышает остаток на Платеже.", Me.Text)

                Case 32
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Сумма распределения превышает остаток на ПД.", Me.Text)

                Case 40
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Код валюты цены контракта ПД отличен от Кода валюты цены контракта Платежа.", Me.Text)

                Case 41
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Договор (контракт) ПД отличен от Договора (контракта) Платежа.", Me.Text)

                Case 45
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Код валюты распределения отличен от Кода валюты цены контракта Платежа.", Me.Text)

                Case 50
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "По направлению, коду виду валютной операции и детализации кода Платеж не может быть распределен на ПД.", Me.Text)

                Case 51
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "По коду вида документа и детализации кода ПД не может быть распределен на Платеж.", Me.Text)

                Case 52
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Направление, код валютной операции и детализация кода Платежа не соотвествуют коду вида документа и детализации кода ПД.", Me.Text)

                Case 60
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Ошибка при распределении.", Me.Text)

                Case 70
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Нарушение баланса по Платежу.", Me.Text)

                Case 75
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Нарушение баланса по ПД.", Me.Text)

                Case 100
                    Common.MsgError("Ошибка при выполнении массового распределения ПД на Платежи (Импорт услуг)." & Chr(13) & Chr(10) & "Ошибка регистрации события.", Me.Text)


                Case 0
                    ' Успешно

                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_RASPRED_IMPORT_USL: " & RC.ToString, "Сообщение для программиста")
            End Select

            ' The label text ends in a space before the tab, unlike the other labels.
            MsgFinal = MsgFinal & "Импорт услуг (ПД) " & Chr(9) & ":  " & DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_PD").ToString & Chr(13) & Chr(10)
            MsgFinal = MsgFinal & "Импорт услуг (Платежи)" & Chr(9) & ":  " & DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_OPL").ToString & Chr(13) & Chr(10) & Chr(13) & Chr(10)

            cntAll = cntAll + (DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_PD") + DS.Tables(DS.Tables.Count - 1).Rows(0)("CNT_OPL"))

        Catch ex As Exception
            ' The exception is shown and swallowed, and the goods export and services export
            ' procedures may still follow.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_RASPRED_IMPORT_USL:" & Chr(13) & Chr(10) & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try

    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter is marked as handled at form level so that it produces no character; focus movement is
    ''' done by the KeyDown handlers.
    ''' </summary>
    Private Sub FrmAllRASPRED_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Passes the resident list to the shared search helper with True, where the contract search
    ''' passes False.
    ''' </summary>
    Private Sub btnFindResident_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        VELVATIX.REFRESH.FindInCmb(cmbResidents, True)
    End Sub
    ''' <summary>
    ''' Enter moves focus from residents to contracts, then to ChkImport and onward through
    ''' SelectNextControl, and ChkExportUsl returns focus to residents.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbDOGOVOR.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Every change of resident rebuilds the contract list, so a contract chosen for one resident
    ''' never stays selected for another.
    ''' </summary>
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Fill_DOGOVOR_For_AllRASPRED()
    End Sub
    ''' <summary>
    ''' Rebuilds cmbDOGOVOR and DS_DOG for the selected resident; when "&lt; все &gt;" or nothing is
    ''' selected, only the placeholder is left.
    ''' </summary>
    Private Sub Fill_DOGOVOR_For_AllRASPRED()

        Dim curRESID As Integer = 0

        ' This access string is passed unchanged to Read_DOGOVOR_For_Reports.
        Dim pDOG_ACCESS As String = "12349"

        ' The placeholder is added first so that DS_DOG rows line up with items from index 1 on.
        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0

        ' SelectedIndex is -1 when nothing is selected and 0 for "< все >"; both leave the list
        ' holding only the placeholder.
        If cmbResidents.SelectedIndex <= 0 Then

            ' не выбран партнер, хотя может быть необходим выбор

        Else

            ' для всех Договоров

            If cmbResidents.SelectedIndex > 0 Then
                ' The resident ID uses the same index - 1 mapping as btnRun_Click.
                curRESID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            End If

            ' A return of 0 means the contracts loaded. Any other value empties the list entirely,
            ' which Check then reports as no data to allocate.
            If VK.Read_DOGOVOR_For_Reports(cmbDOGOVOR, DS_DOG, curRESID, 0, pDOG_ACCESS) = 0 Then
                cmbDOGOVOR.SelectedIndex = 0
            Else
                cmbDOGOVOR.Items.Clear()
            End If

        End If

        ' Search is offered only when at least one real contract follows the placeholder.
        If cmbDOGOVOR.Items.Count > 1 Then
            btnFindDOGOVOR.Enabled = True
        Else
            btnFindDOGOVOR.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Enter moves focus to the next control in tab order, as it does for the other type checkboxes
    ''' and the two selection buttons.
    ''' </summary>
    Private Sub ChkImport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkImport.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub ChkExport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkExport.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    Private Sub ChkImportUsl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkImportUsl.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    ''' <summary>
    ''' This is the last control in the Enter chain, so focus wraps back to the resident list.
    ''' </summary>
    Private Sub ChkExportUsl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkExportUsl.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter moves from the contract list to the first type checkbox.
    ''' </summary>
    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDOGOVOR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ChkImport.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Runs the shared search helper on the contract list; the button is enabled only when the list
    ''' holds real contracts.
    ''' </summary>
    Private Sub btnFindDOGOVOR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        VELVATIX.REFRESH.FindInCmb(cmbDOGOVOR, False)
    End Sub
    ''' <summary>
    ''' Checks all four types at once, so a run covers every kind of information.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        ChkImport.Checked = True
        ChkImportUsl.Checked = True
        ChkExport.Checked = True
        ChkExportUsl.Checked = True
    End Sub
    Private Sub btnSelectAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnSelectAll.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Clears all four types; Check then blocks the run until at least one is checked again.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ChkImport.Checked = False
        ChkImportUsl.Checked = False
        ChkExport.Checked = False
        ChkExportUsl.Checked = False
    End Sub
    ''' <summary>
    ''' Enter moves to the next control in tab order, like the other buttons.
    ''' </summary>
    Private Sub btnClear_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles btnClear.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

End Class
End Namespace
