' Lets the user add or edit one bank's details and delete a bank, working against the database
' through stored procedures. The shared flags Priz_ADD and ID_Saved pick the mode and the bank
' row; Load either leaves the fields blank for adding or fills them through FillFields for
' editing. The single BtnAdd button passes to AddBank or EditBank, and each of these runs Check
' first and then reads the procedure's result code from the first returned row. After a successful
' write, grids on other forms are reloaded so they show the change. DeleteBank is shared and works
' from ID_Saved alone, without any of this form's controls.
Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmBankD
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' When True, Clear_Window empties every field after a successful add, so the next bank can be
    ''' typed in. When False, the values stay in the boxes.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False

    ''' <summary>
    ''' Chooses the mode read by Load and BtnAdd_Click: True means insert a new bank, and False
    ''' means edit the bank whose ID is in ID_Saved.
    ''' </summary>
    Public Shared Priz_ADD As Boolean = False
    ''' <summary>
    ''' Bank ID used by FillFields, EditBank and the shared DeleteBank. It is put into the SQL text
    ''' as an integer literal.
    ''' </summary>
    Public Shared ID_Saved As Integer = 0

    ''' <summary>
    ''' Set by TxtRegNum_TextChanged. EditBank uses it to decide whether grids on other forms that
    ''' show the bank's registration number must be reloaded.
    ''' </summary>
    Private Priz_Change_RegNum As Boolean = False

    ''' <summary>
    ''' Chooses the caption, the button text and the initial field contents from Priz_ADD. Users
    ''' with the AUDIT role lose the one button that both adds and saves, so they can only view the
    ''' data.
    ''' </summary>
    Private Sub FrmBankD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gUserRole = "AUDIT" Then
            BtnAdd.Enabled = False
        End If

        If Priz_ADD = True Then
            Me.Text = "Добавление Уполномоченного Банка"
            BtnAdd.Text = "Добавить"
        Else
            Me.Text = "Коррекция реквизитов Уполномоченного Банка"
            BtnAdd.Text = "Записать"
            FillFields()
        End If

        ' FillFields sets TxtRegNum.Text, which raises TextChanged and sets the flag to True.
        ' Resetting it here means only the user's own edits count as a change of registration
        ' number.
        Priz_Change_RegNum = False
    End Sub

    ''' <summary>
    ''' Loads the bank with ID_Saved and copies each column into its text box. A DBNull column
    ''' becomes an empty string, and any other value is trimmed.
    ''' </summary>
    Private Sub FillFields()
        Dim ds As New DataSet
        Dim da As SqlDataAdapter

        Try
            ' Fill opens the connection if needed. The Finally block closes gConString whether or
            ' not the call succeeds.
            da = New SqlDataAdapter("EXECUTE U_BANKS_SELECT_BY_ID " & " @BANK_ID     = " & ID_Saved.ToString, gConString)
            ds.Clear()
            da.Fill(ds)

            ' If no row matches, for example because the bank was deleted in another window, the
            ' form shows a message and closes itself. The Finally block still runs after Exit Sub.
            If ds.Tables(0).Rows.Count <= 0 Then
                MsgError("Уполномоченный Банк не найден. Обновите список Уполномоченных Банков.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("NAMEB")) = True Then
                TxtName.Text = ""
            Else
                TxtName.Text = Trim(ds.Tables(0).Rows(0)("NAMEB"))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("NAMEB_S")) = True Then
                txtNAME_S.Text = ""
            Else
                txtNAME_S.Text = Trim(ds.Tables(0).Rows(0)("NAMEB_S"))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("NAMEB_F")) = True Then
                txtNAME_F.Text = ""
            Else
                txtNAME_F.Text = Trim(ds.Tables(0).Rows(0)("NAMEB_F"))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("OGRNB")) = True Then
                TxtOGRN.Text = ""
            Else
                TxtOGRN.Text = Trim(ds.Tables(0).Rows(0)("OGRNB"))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("REGNB")) = True Then
                TxtRegNum.Text = ""
            Else
                TxtRegNum.Text = Trim(ds.Tables(0).Rows(0)("REGNB"))
            End If


            If IsDBNull(ds.Tables(0).Rows(0)("OKPOB")) = True Then
                TxtOKPO.Text = ""
            Else
                TxtOKPO.Text = Trim(ds.Tables(0).Rows(0)("OKPOB"))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("BIK")) = True Then
                TxtBIK.Text = ""
            Else
                TxtBIK.Text = Trim(ds.Tables(0).Rows(0)("BIK"))
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("OKATO")) = True Then
                TxtOKATO.Text = ""
            Else
                TxtOKATO.Text = Trim(ds.Tables(0).Rows(0)("OKATO"))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("ADRES")) = True Then
                TxtADR.Text = ""
            Else
                TxtADR.Text = Trim(ds.Tables(0).Rows(0)("ADRES"))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("POST_ADRES")) = True Then
                TxtADR_POST.Text = ""
            Else
                TxtADR_POST.Text = Trim(ds.Tables(0).Rows(0)("POST_ADRES"))
            End If

        Catch ex As Exception
            ' Any error from the query or the column reads is shown to the user and not rethrown,
            ' so the form stays open with whatever fields were already filled.
            MsgError("Ошибка при выполнении хранимой процедуры U_BANKS_SELECT_BY_ID: " & ControlChars.CrLf & _
                      ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try


    End Sub

    ''' <summary>
    ''' The same button saves in both modes. Priz_ADD decides whether the insert or the update path
    ''' runs.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If Priz_ADD = True Then
            'Add
            AddBank()
        Else
            'Edit
            EditBank()
        End If
    End Sub

    ''' <summary>
    ''' Inserts a new bank after Check passes, then shows a message that matches the procedure's RC
    ''' code. On success it refreshes the bank list and selects the new row.
    ''' </summary>
    Private Sub AddBank()
        Dim ds As New DataSet
        Dim da As SqlDataAdapter
        Dim RC As Integer

        If Check() = False Then
            Exit Sub
        End If

        Try

            ' @BANK_ID and @RC are sent as literal zeros. The real ID and the status come back as
            ' columns of the first row that the procedure returns, which is why the command runs
            ' through Fill and not as a non-query.
            da = New SqlDataAdapter("EXECUTE U_BANKS_INSERT " & _
                  " @OGRNB        = @OGRNB, " & _
                  " @REGNB        = @REGNB, " & _
                  " @NAMEB        = @NAMEB, " & _
                  " @NAMEB_S      = @NAMEB_S, " & _
                  " @NAMEB_F      = @NAMEB_F, " & _
                  " @OKPOB        = @OKPOB, " & _
                  " @BIK          = @BIK, " & _
                  " @OKATO        = @OKATO, " & _
                  " @ADRES        = @ADRES, " & _
                  " @POST_ADRES   = @POST_ADRES, " & _
                  " @BANK_ID    " & ControlChars.Tab & "= 0, " & _
                  " @RC           = 0", gConString)
            ' OGRN, registration number and full name are always sent as trimmed strings, so an
            ' empty OGRN reaches the procedure as an empty string. Every other field below is sent
            ' as DBNull when its trimmed text is empty.
            da.SelectCommand.Parameters.AddWithValue("@OGRNB", TxtOGRN.Text.Trim())
            da.SelectCommand.Parameters.AddWithValue("@REGNB", TxtRegNum.Text.Trim())
            da.SelectCommand.Parameters.AddWithValue("@NAMEB", TxtName.Text.Trim())
            ' IIf evaluates both branches and returns Object. A value of DBNull.Value makes
            ' AddWithValue send SQL NULL for this parameter.
            da.SelectCommand.Parameters.AddWithValue("@NAMEB_S", IIf(txtNAME_S.Text.Trim.Length = 0, DBNull.Value, txtNAME_S.Text.Trim))
            da.SelectCommand.Parameters.AddWithValue("@NAMEB_F", IIf(txtNAME_F.Text.Trim.Length = 0, DBNull.Value, txtNAME_F.Text.Trim))
            da.SelectCommand.Parameters.AddWithValue("@OKPOB", IIf(TxtOKPO.Text.Trim.Length = 0, DBNull.Value, TxtOKPO.Text.Trim))
            da.SelectCommand.Parameters.AddWithValue("@BIK", IIf(TxtBIK.Text.Trim.Length = 0, DBNull.Value, TxtBIK.Text.Trim))
            da.SelectCommand.Parameters.AddWithValue("@OKATO", IIf(TxtOKATO.Text.Trim.Length = 0, DBNull.Value, TxtOKATO.Text.Trim))
            da.SelectCommand.Parameters.AddWithValue("@ADRES", IIf(TxtADR.Text.Trim.Length = 0, DBNull.Value, TxtADR.Text.Trim))
            da.SelectCommand.Parameters.AddWithValue("@POST_ADRES", IIf(TxtADR_POST.Text.Trim.Length = 0, DBNull.Value, TxtADR_POST.Text.Trim))
            da.Fill(ds)
            ' The RC column is converted with CInt. A missing row or a null RC raises an
            ' exception, which the Catch block below reports.
            RC = CInt(ds.Tables(0).Rows(0)("RC"))

            ' 0 means success and 10, 20 and 30 are known failures. Any other value is shown as an
            ' unhandled return code, with a caption addressed to the programmer.
            Select Case RC
                Case 10
                    MsgError("Ошибка при добавлении Уполномоченного Банка.", Me.Text)
                    Exit Sub
                Case 20
                    MsgError("Ошибка при вычислении идентификатора Уполномоченного Банка.", Me.Text)
                    Exit Sub
                Case 30
                    MsgError("Дублирование информации.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Уполномоченный Банк добавлен в базу данных." _
                        , MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)

                    ' The new ID is stored in the global gLastAddedID and passed to
                    ' FrmBanks.Load_Grid, so the list can position itself on the inserted bank.
                    gLastAddedID.BANK_ID = CInt(ds.Tables(0).Rows(0)("BANK_ID"))
                    FrmBanks.Load_Grid(gLastAddedID.BANK_ID)

                    ' Fields are cleared only when Priz_Clear_Fields is set. Otherwise they keep
                    ' the values just saved.
                    Clear_Window()
                Case Else
                    MsgError("Необработанный код возврата процедуры U_BANKS_INSERT: " & RC.ToString(), "Сообщение для программиста")
                    Exit Sub
            End Select

            ' Focus goes back to the first field only after success. Every error branch exits
            ' earlier and leaves focus where it was.
            TxtName.Focus()
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_BANKS_INSERT: " & ControlChars.CrLf & _
                      ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Updates the bank ID_Saved with the validated field values. On success it reloads the bank
    ''' list and, if the registration number was edited, the grids of other forms that show it.
    ''' </summary>
    Private Sub EditBank()
        Dim ds As New DataSet
        Dim da As SqlDataAdapter
        Dim RC As Integer

        If Check() = False Then
            Exit Sub
        End If

        Try
            ' The bank ID is concatenated into the command text, while the field values travel as
            ' parameters. The NULL handling is the same as in AddBank.
            da = New SqlDataAdapter("EXECUTE U_BANKS_UPDATE @BANK_ID    " & ControlChars.Tab & "= " & ID_Saved.ToString() & ", " & _
                    " @OGRNB        = @OGRNB, " & _
                    " @REGNB        = @REGNB, " & _
                    " @NAMEB        = @NAMEB, " & _
                    " @NAMEB_S      = @NAMEB_S, " & _
                    " @NAMEB_F      = @NAMEB_F, " & _
                    " @OKPOB        = @OKPOB, " & _
                    " @BIK          = @BIK, " & _
                    " @OKATO        = @OKATO, " & _
                    " @ADRES        = @ADRES, " & _
                    " @POST_ADRES   = @POST_ADRES, " & _
                    " @RC            = 0", gConString)
            da.SelectCommand.Parameters.AddWithValue("@OGRNB", TxtOGRN.Text.Trim())
            da.SelectCommand.Parameters.AddWithValue("@REGNB", TxtRegNum.Text.Trim())
            da.SelectCommand.Parameters.AddWithValue("@NAMEB", TxtName.Text.Trim())
            da.SelectCommand.Parameters.AddWithValue("@NAMEB_S", IIf(txtNAME_S.Text.Trim.Length = 0, DBNull.Value, txtNAME_S.Text.Trim))
            da.SelectCommand.Parameters.AddWithValue("@NAMEB_F", IIf(txtNAME_F.Text.Trim.Length = 0, DBNull.Value, txtNAME_F.Text.Trim))
            da.SelectCommand.Parameters.AddWithValue("@OKPOB", IIf(TxtOKPO.Text.Trim.Length = 0, DBNull.Value, TxtOKPO.Text.Trim))
            da.SelectCommand.Parameters.AddWithValue("@BIK", IIf(TxtBIK.Text.Trim.Length = 0, DBNull.Value, TxtBIK.Text.Trim))
            da.SelectCommand.Parameters.AddWithValue("@OKATO", IIf(TxtOKATO.Text.Trim.Length = 0, DBNull.Value, TxtOKATO.Text.Trim))
            da.SelectCommand.Parameters.AddWithValue("@ADRES", IIf(TxtADR.Text.Trim.Length = 0, DBNull.Value, TxtADR.Text.Trim))
            da.SelectCommand.Parameters.AddWithValue("@POST_ADRES", IIf(TxtADR_POST.Text.Trim.Length = 0, DBNull.Value, TxtADR_POST.Text.Trim))
            da.Fill(ds)
            RC = CInt(ds.Tables(0).Rows(0)("RC"))

            ' The known codes here are 5, 10, 15 and 30. Code 15 means the row was not found, so
            ' the user is asked to refresh the list form.
            Select Case RC
                Case 5
                    MsgError("Ошибка при изменении номеров ПС данного Банка.", Me.Text)
                    Exit Sub
                Case 10
                    MsgError("Ошибка при обновлении информации.", Me.Text)
                    Exit Sub
                Case 15
                    MsgError("Уполномоченный Банк не найден. Обновите списочную форму.", Me.Text)
                    Exit Sub
                Case 30
                    MsgError("Дублирование информации.", Me.Text)
                    Exit Sub
                Case 0
                    MsgBox("Изменения внесены в базу данных." _
                          , MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)

                    ' The bank list is reloaded and positioned on the edited bank's ID.
                    FrmBanks.Load_Grid(ID_Saved)

                    'если поменялся РЕГ №, то перечитать все грида, в которых прямо или косвенно фигурирует Банк
                    If Priz_Change_RegNum = True Then
                        ' Each form is reloaded with the key it currently shows, taken from
                        ' VELVATIX.REFRESH, so its selection stays the same after the refresh.
                        FrmListPS.Load_Grid(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb)
                        FrmMain.Load_CmbPS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb)

                        FrmOplata.Load_Grid(VELVATIX.REFRESH.GetCurOPL_ID)
                        FrmSPR_VAL_OPR.Load_Grid(VELVATIX.REFRESH.GetCurSPR_VAL_OPR_VO_ID)
                        FrmSPR_RUB.Load_Grid(VELVATIX.REFRESH.GetCurSPR_RUB_ID, VELVATIX.REFRESH.GetCurSPR_RUB_NPP)
                        FrmDOGOVOR.Load_Grid(VELVATIX.REFRESH.GetCurDOGOVOR_ID, VELVATIX.REFRESH.GetCurDOGOVOR_NPP)
                    End If

                    ' The flag is cleared only on success. After a failed save it stays True, so
                    ' the next successful save still refreshes the dependent forms.
                    Priz_Change_RegNum = False
                Case Else
                    MsgError("Необработанный код возврата процедуры U_BANKS_UPDATE: " & RC.ToString(), "Сообщение для программиста")
                    Exit Sub
            End Select

            TxtName.Focus()
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_BANKS_UPDATE: " & ControlChars.CrLf & _
                      ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Shared, so the bank list can call it without opening this form. It deletes the bank in
    ''' FrmBankD.ID_Saved and can use only shared state and fixed captions, never Me.
    ''' </summary>
    Public Shared Sub DeleteBank()
        Dim ds As New DataSet
        Dim da As SqlDataAdapter
        Dim RC As Integer

        Dim strMsgAccept As String

        strMsgAccept = "Вы действительно хотите удалить Уполномоченный Банк ?"

        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete. Any answer
        ' other than OK leaves the routine before any database call.
        If MsgBox(strMsgAccept, MsgBoxStyle.ApplicationModal + _
            MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, _
            "Удалении информации об Уполномоченном Банке") <> MsgBoxResult.Ok Then

            Exit Sub

        End If

        Try
            ' The ID is concatenated into the command text. The procedure reports its outcome
            ' through the RC column of the returned row.
            da = New SqlDataAdapter("EXECUTE U_BANKS_DELETE " & _
                                " @BANK_ID     = " & FrmBankD.ID_Saved.ToString & _
                                ", @RC          = 0", gConString)
            da.Fill(ds)

            RC = CInt(ds.Tables(0).Rows(0)("RC"))

            ' Codes 10, 20 and 21 are failures while deleting the bank or its related rows. Codes
            ' 300 to 360 mean deletion is refused because other records, such as contracts,
            ' payments or certificates, still refer to this bank.
            Select Case RC
                Case 10
                    MsgError("Ошибка при удалении Уполномоченного Банка.", "Удаление информации об Уполномоченном Банке")
                    Exit Sub
                Case 20
                    MsgError("Ошибка при удалении информации из таблицы U_UPOLNOMB (Уполномоченные лица Банка)." _
                             , "Удаление информации об Уполномоченном Банке")
                    Exit Sub

                Case 21
                    MsgError("Ошибка при удалении информации из таблицы U_JOURNAL_UNLOAD (Журнал передачи информации в Банк)." _
                             , "Удаление информации об Уполномоченном Банке")
                    Exit Sub

                Case 300
                    MsgError("Уполномоченный Банк удалению не подлежит." & ControlChars.CrLf & _
                             "Cуществуют ПС, оформленные в данном Уполномоченном Банке.", "Удаление информации об Уполномоченном Банке")
                    Exit Sub

                Case 310
                    MsgError("Уполномоченный Банк удалению не подлежит." & ControlChars.CrLf & _
                             "Cуществуют Счета, ссылающиеся на данный Уполномоченный Банк.", "Удаление информации об Уполномоченном Банке")
                    Exit Sub

                Case 320
                    MsgError("Уполномоченный Банк удалению не подлежит." & ControlChars.CrLf & _
                             "Cуществуют Платежи, ссылающиеся на данный Уполномоченный Банк.", "Удаление информации об Уполномоченном Банке")
                    Exit Sub

                Case 330
                    MsgError("Уполномоченный Банк удалению не подлежит." & ControlChars.CrLf & _
                             "Cуществуют Справки о валютных операциях, ссылающиеся на данный Уполномоченный Банк.", "Удаление информации об Уполномоченном Банке")
                    Exit Sub

                Case 340
                    MsgError("Уполномоченный Банк удалению не подлежит." & ControlChars.CrLf & _
                             "Cуществуют Справки о подтверждающих документах, ссылающиеся на данный Уполномоченный Банк.", "Удаление информации об Уполномоченном Банке")
                    Exit Sub

                Case 350
                    MsgError("Уполномоченный Банк удалению не подлежит." & ControlChars.CrLf & _
                             "Cуществуют Справки о поступлении валюты РФ, ссылающиеся на данный Уполномоченный Банк.", "Удаление информации об Уполномоченном Банке")
                    Exit Sub

                Case 360
                    MsgError("Уполномоченный Банк удалению не подлежит." & ControlChars.CrLf & _
                             "Cуществуют Договоры, ссылающиеся на данный Уполномоченный Банк.", "Удаление информации об Уполномоченном Банке")
                    Exit Sub

                Case 0
                    ' On success the bank list is reloaded and positioned on the ID that
                    ' VK.DefBANK_ID_For_PS returns for the PS selected in the main combo, because
                    ' the deleted bank's ID is no longer in the table.
                    FrmBanks.Load_Grid(VK.DefBANK_ID_For_PS(VELVATIX.REFRESH.GetCurPS_ID_From_Cmb))

                    MsgBox("Изменения внесены в базу данных." _
                          , MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Удаление информации об Уполномоченном Банке")

                Case Else
                    MsgError("Необработанный код возврата процедуры U_BANKS_DELETE: " & RC.ToString(), "Сообщение для программиста")
                    Exit Sub
            End Select
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_BANKS_DELETE: " & ControlChars.CrLf & _
                     ex.Message.ToString, "Удаление информации об Уполномоченном Банке")
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Validates the fields in a fixed order and stops at the first failure. Each failure beeps,
    ''' shows why, moves focus to the offending box and returns False; True is returned only if
    ''' every check passes.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False

        If TxtName.Text.Trim.Length = 0 Then
            Beep()

            MsgBox("Не указано Полное наименование банка.", MsgBoxStyle.ApplicationModal + _
                            MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            TxtName.Focus()
            Exit Function
        End If

        ' Both the full name and the firm name are required. The short name has no check and is
        ' saved as NULL when it is blank.
        If txtNAME_F.Text.Trim.Length = 0 Then
            Beep()

            MsgBox("Не указано Фирменное (полное или сокращённое) наименование банка.", MsgBoxStyle.ApplicationModal + _
                            MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
            txtNAME_F.Focus()
            Exit Function
        End If

        ' OGRN is optional, but when present its trimmed length must be exactly 13. For example,
        ' 12 characters is rejected.
        If TxtOGRN.Text.Trim.Length > 0 Then

            If TxtOGRN.Text.Trim.Length <> 13 Then
                Beep()

                MsgBox("ОГРН указан не полностью." & ControlChars.CrLf & _
                       "ОГРН должен быть 13 символов.", MsgBoxStyle.ApplicationModal + _
                                MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                TxtOGRN.Focus()
                Exit Function
            End If
        End If

        ' The registration number is required. The empty case has its own message before the
        ' length check below.
        If TxtRegNum.Text.Trim.Length = 0 Then
            Beep()

            MsgBox("Заполните 9-ти разрядный Регистрационный / порядковый номер." & ControlChars.CrLf & _
                    "Для головной организации Банка в 6-9 разрядах проставляются нули, например: 0077/0000" & ControlChars.CrLf & _
                    "Для филиалов Банка в 6-9 разрядах проставляется порядковый номер, например: 0077/0001", MsgBoxStyle.ApplicationModal + _
                            MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
            TxtRegNum.Focus()
            Exit Function
        End If


        ' The trimmed length must be exactly 9. For example, "0077/0000" passes, while "77/0"
        ' (length 4) is rejected here.
        If TxtRegNum.Text.Trim.Length <> 9 Then
            Beep()

            MsgBox("Регистрационный / порядковый номер должен быть 9 разрядов." & ControlChars.CrLf & _
                   "Для головной организации Банка в 6-9 разрядах проставляются нули, например: 0077/0000" & ControlChars.CrLf & _
                   "Для филиалов Банка в 6-9 разрядах проставляется порядковый номер, например: 0077/0001", MsgBoxStyle.ApplicationModal + _
                            MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
            TxtRegNum.Focus()
            Exit Function
        End If

        ' Mid is 1-based, so this tests the fifth character. "0077/0001" passes, while "0077-0001"
        ' has the right length but fails here.
        If Mid(TxtRegNum.Text.Trim, 5, 1) <> "/" Then
            Beep()

            MsgBox("В 5-ом разряде Регистрационного / порядкового номера должен быть символ ""/""." & ControlChars.CrLf & _
                   "Для головной организации Банка в 6-9 разрядах проставляются нули, например: 0077/0000" & ControlChars.CrLf & _
                   "Для филиалов Банка в 6-9 разрядах проставляется порядковый номер, например: 0077/0001", MsgBoxStyle.ApplicationModal + _
                            MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Me.Text)
            TxtRegNum.Focus()
            Exit Function
        End If

        ' OKPO is optional, but when present its trimmed length must be exactly 8. BIK and OKATO
        ' have no length check.
        If TxtOKPO.Text.Trim.Length > 0 Then
            If TxtOKPO.Text.Trim.Length <> 8 Then
                Beep()

                MsgBox("Код ОКПО указан не полностью." & ControlChars.CrLf & _
                        "Код ОКПО должен быть 8 символов.", MsgBoxStyle.ApplicationModal + _
                                MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                TxtOKPO.Focus()
                Exit Function
            End If
        End If

        Check = True
    End Function

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Called only after a successful add. Clearing TxtRegNum raises its TextChanged and sets
    ''' Priz_Change_RegNum, which only the edit path reads.
    ''' </summary>
    Private Sub Clear_Window()
        If Priz_Clear_Fields = True Then
            TxtName.Text = ""
            txtNAME_S.Text = ""
            txtNAME_F.Text = ""
            TxtOGRN.Text = ""
            TxtRegNum.Text = ""
            TxtOKPO.Text = ""
            TxtBIK.Text = ""
            TxtOKATO.Text = ""
            TxtADR.Text = ""
            TxtADR_POST.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Collapses the selection when the box gets focus, so the first keystroke does not replace the
    ''' whole text. The other GotFocus handlers do the same for their boxes.
    ''' </summary>
    Private Sub TxtName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtName.GotFocus
        TxtName.SelectionLength = 0
    End Sub


    ''' <summary>
    ''' Enter acts like Tab. It moves forward through tab stops, including nested controls, and
    ''' wraps at the end. The other KeyDown handlers that call SelectNextControl follow the same
    ''' pattern.
    ''' </summary>
    Private Sub TxtOGRN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOGRN.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SelectNextControl(sender, True, True, True, True)
        End Select
    End Sub

    Private Sub TxtOGRN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOGRN.GotFocus
        TxtOGRN.SelectionLength = 0
    End Sub

    Private Sub TxtRegNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtRegNum.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SelectNextControl(sender, True, True, True, True)
        End Select
    End Sub

    Private Sub TxtRegNum_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtRegNum.GotFocus
        TxtRegNum.SelectionLength = 0
    End Sub

    Private Sub TxtOKPO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOKPO.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SelectNextControl(sender, True, True, True, True)
        End Select
    End Sub

    Private Sub TxtOKPO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOKPO.GotFocus
        TxtOKPO.SelectionLength = 0
    End Sub

    Private Sub TxtBIK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtBIK.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SelectNextControl(sender, True, True, True, True)
        End Select
    End Sub

    Private Sub TxtBIK_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBIK.GotFocus
        TxtBIK.SelectionLength = 0
    End Sub

    Private Sub TxtOKATO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtOKATO.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SelectNextControl(sender, True, True, True, True)
        End Select
    End Sub

    Private Sub TxtOKATO_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOKATO.GotFocus
        TxtOKATO.SelectionLength = 0
    End Sub

    Private Sub TxtADR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtADR.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SelectNextControl(sender, True, True, True, True)
        End Select
    End Sub

    Private Sub TxtADR_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtADR.GotFocus
        TxtADR.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Swallows the carriage-return character so that Enter, after the KeyDown handlers have moved
    ''' focus, produces no further effect on the form.
    ''' </summary>
    Private Sub FrmBankD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        'при нажатии клавиши Enter не реагировать

        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Each text change of OGRN, BIK and OKATO passes the box to FiltrInputNumber. OKPO and the
    ''' registration number are not passed.
    ''' </summary>
    Private Sub TxtOGRN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOGRN.TextChanged
        FiltrInputNumber(TxtOGRN)
    End Sub

    Private Sub TxtBIK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBIK.TextChanged
        FiltrInputNumber(TxtBIK)
    End Sub

    Private Sub TxtOKATO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtOKATO.TextChanged
        FiltrInputNumber(TxtOKATO)
    End Sub

    Private Sub TxtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtName.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SelectNextControl(sender, True, True, True, True)
        End Select
    End Sub

    Private Sub txtNAME_S_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNAME_S.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SelectNextControl(sender, True, True, True, True)
        End Select

    End Sub

    Private Sub txtNAME_S_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNAME_S.GotFocus
        txtNAME_S.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' In the last field, Enter sends focus back to the full-name box instead of the next tab stop,
    ''' so the fields form a closed cycle.
    ''' </summary>
    Private Sub TxtADR_POST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtADR_POST.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                TxtName.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Any change sets the flag, including one back to the original value. Only Load and a
    ''' successful EditBank reset it.
    ''' </summary>
    Private Sub TxtRegNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRegNum.TextChanged
        Priz_Change_RegNum = True
    End Sub

    Private Sub txtNAME_F_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNAME_F.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                SelectNextControl(sender, True, True, True, True)
        End Select
    End Sub

    Private Sub txtNAME_F_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNAME_F.GotFocus
        txtNAME_F.SelectionLength = 0
    End Sub
End Class
End Namespace
