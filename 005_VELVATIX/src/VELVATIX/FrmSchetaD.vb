' Adds a new account for a foreign-trade participant, or edits an existing one: bank, number,
' opening date, account type, currency code and note. Callers set the shared fields before showing
' the form. Load fills the bank, currency and account-type combo boxes, with DataSets that hold
' the rows behind each item, and then either prepares an empty add form or loads the stored record
' through FillFields. The save button runs Check, binds the fields through SetSchetParameters and
' executes the insert or update procedure. Each procedure's RC code is turned into a message, and
' on success the account and bank grids are refreshed. DeleteScheta is shared and works from the
' shared IDs alone, so it needs no open instance.
Imports System.Data.SqlClient

Namespace VELVATIX
''' <summary>
''' Modal dialog driven by shared fields, so only one account can be prepared for add, edit or
''' delete at a time.
''' </summary>
Public Class FrmSchetaD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read only by Clear_Window after a successful add; while False, the entered values stay on
    ''' the form for the next account.
    ''' </summary>
    Public Shared Priz_Clear_Fields As Boolean = False
    ''' <summary>
    ''' Chooses the mode in two places: Load uses it to set the title, the button text and whether
    ''' FillFields runs, and BtnAdd_Click uses it to pick the insert or the update procedure.
    ''' </summary>
    Public Shared Priz_ADD As Boolean = False
    ''' <summary>
    ''' Account key used by FillFields, EditSchet and DeleteScheta; add mode ignores it and takes
    ''' the new key from U_SCHET_INSERT's result.
    ''' </summary>
    Public Shared ID_Saved As Integer = 0
    ''' <summary>
    ''' Must be positive or Load closes the form at once; it is sent to every procedure this form
    ''' calls.
    ''' </summary>
    Public Shared RESIDENT_ID_Saved As Integer = 0
    ''' <summary>
    ''' Any positive value locks the bank combo to gLastAddedID.BANK_ID; the value 643 also fixes
    ''' and locks the currency code to 643.
    ''' </summary>
    Public Shared Priz_ADD_from_Forms As Integer = 0 ' ID формы - источника

    Dim DS_Banks As New DataSet
    Dim DS_TypesSchet As New DataSet

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Private Sub FrmSchetaD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RC, I, J As Integer

        ' The form is closed before any list is read, so no database call is made
        ' without a participant.
        If RESIDENT_ID_Saved <= 0 Then
            Common.MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        If gUserRole = "AUDIT" Then
            'Режим аудитора, только для чтения
            BtnAdd.Enabled = False
        End If

        'Просчитываем уполномоченные Банки
        cmbBanks.Items.Clear()
        ' If the bank read does not return 0, loading still goes on, while a failed currency or
        ' type read below ends Load before the mode-specific setup and FillFields.
        RC = VK.Read_Banks_DS(cmbBanks, DS_Banks)
        If RC = 0 Then
            cmbBanks.SelectedIndex = -1
        End If

        'Просчитываем код валюты
        CmbKodValw.Items.Clear()
        RC = VK.VALWRead(CmbKodValw)
        If RC <> 0 Then Exit Sub
        CmbKodValw.SelectedIndex = -1  'Значение в списке не установлено 
        CmbKodValw.SelectedText = ""

        'Просчитываем виды счётов
        cmbTypeSchet.Items.Clear()
        ' The blank first item lets the type be left empty; it is what causes the offset of one
        ' against DS_Types_Schet rows.
        cmbTypeSchet.Items.Add("")
        RC = VK.Types_SchetRead(cmbTypeSchet, DS_TypesSchet)
        If RC <> 0 Then Exit Sub

        cmbTypeSchet.SelectedIndex = -1

        If Priz_ADD = True Then
            '------------------------- Форма добавления -------------------------------------
            Me.Text = "Добавление Счёта Участника ВЭД"
            BtnAdd.Text = "Добавить"
            cmbBanks.Focus()

            'Позиционируем ComboBox на Банк, переданный из вызывающей формы, и блокируем ComboBox 
            If Priz_ADD_from_Forms > 0 Then
                ' Selects the row matching the bank passed from the calling form. With no match
                ' the selection stays at -1 even though the combo is then disabled.
                For I = 0 To DS_Banks.Tables(0).Rows.Count - 1
                    If CInt(DS_Banks.Tables(0).Rows(I).Item("BANK_ID")) = gLastAddedID.BANK_ID Then
                        cmbBanks.SelectedIndex = I
                    End If
                Next
                cmbBanks.Enabled = False
                btnAddBank.Enabled = False

                ' The form's own comment treats 643 as the Russian rouble; only the code is
                ' written, and the name is looked up from it.
                If Priz_ADD_from_Forms = 643 Then
                    'Позиционируем код валюты и название на Рос рубль
                    CmbKodValw.Text = "643"
                    TxtNameValw.Text = VK.VALW_GetNameStr(CmbKodValw.Text.Trim)
                    CmbKodValw.Enabled = False
                End If
            End If
        Else
            '-------------------------- Форма изменения -------------------------------------
            Me.Text = "Коррекция реквизитов Счёта Участника ВЭД"
            BtnAdd.Text = "Записать"
            ' Must come after the three lists are read, because FillFields selects items by
            ' matching rows in DS_Banks and DS_TypesSchet.
            FillFields()
            TxtNumberSchet.Focus()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Reads one account by RESIDENT_ID_Saved and ID_Saved through U_SCHET_SELECT_BY_ID and copies
    ''' each column into its control, turning NULL into an empty control. The KOL_ columns are
    ''' reference counts that decide whether the bank, and sometimes the currency, may still be
    ''' changed.
    ''' </summary>
    Private Sub FillFields()
        Dim DA As SqlDataAdapter
        Dim DS As New DataSet
        Dim I As Integer

        Try
            ' Both keys are integers put into the command text with ToString, so no parameters are
            ' bound here.
            DA = New SqlDataAdapter("EXECUTE U_SCHET_SELECT_BY_ID " & _
                                    " @RESIDENT_ID     = " & RESIDENT_ID_Saved.ToString & _
                                    ", @SCHET_ID     = " & ID_Saved.ToString, gConString)
            DA.Fill(DS)
            ' An account deleted since the list was shown returns no row, and the form closes
            ' instead of showing empty fields.
            If DS.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Счёт Участника ВЭД не найден. Обновите список Счетов Участника ВЭД.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            ' Re-enabled first so that only the counts below decide the lock, whatever state Load
            ' left the controls in.
            cmbBanks.Enabled = True
            btnAddBank.Enabled = True
            ' NULL counts are treated as zero. Any nonzero count among the three locks the bank;
            ' the update procedure rejects the same change with codes 12, 13 and 14.
            If Not IsDBNull(DS.Tables(0).Rows(0).Item("KOL_OPLATA")) Then
                If CInt(DS.Tables(0).Rows(0).Item("KOL_OPLATA")) <> 0 Then
                    cmbBanks.Enabled = False 'На счёте есть оплата со ссылкой
                    btnAddBank.Enabled = False
                End If
            End If

            If Not IsDBNull(DS.Tables(0).Rows(0).Item("KOL_SPR_VAL_OPR")) Then
                If CInt(DS.Tables(0).Rows(0).Item("KOL_SPR_VAL_OPR")) <> 0 Then
                    cmbBanks.Enabled = False 'На счёте есть валютная опер со ссылкой
                    btnAddBank.Enabled = False
                End If
            End If

            ' Rouble-receipt references also lock the currency, but only when it is 643; EditSchet
            ' reports the same rule as code 16.
            If Not IsDBNull(DS.Tables(0).Rows(0).Item("KOL_SPR_RUB")) Then
                If CInt(DS.Tables(0).Rows(0).Item("KOL_SPR_RUB")) <> 0 Then
                    cmbBanks.Enabled = False 'На счёте есть оплата руб. валютой со ссылкой
                    btnAddBank.Enabled = False
                    If Not IsDBNull(DS.Tables(0).Rows(0).Item("KODV")) Then
                        If DS.Tables(0).Rows(0).Item("KODV").ToString.Trim = "643" Then
                            CmbKodValw.Enabled = False
                        End If
                    End If
                End If
            End If

            ' No Exit For, so if several rows matched, the last would win; with no match the
            ' selection is left as Load set it.
            For I = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CInt(DS_Banks.Tables(0).Rows(I).Item("BANK_ID")) = CInt(DS.Tables(0).Rows(0).Item("BANK_ID")) Then
                    cmbBanks.SelectedIndex = I
                End If
            Next

            If IsDBNull(DS.Tables(0).Rows(0).Item("N_SCHET")) Then
                TxtNumberSchet.Text = ""
            Else
                TxtNumberSchet.Text = Trim(DS.Tables(0).Rows(0).Item("N_SCHET"))
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("D_OPEN")) Then
                tbD_OPEN.Text = ""
            Else
                ' Shown as dd.MM.yyyy, the same pattern SetSchetParameters parses on save, so an
                ' unchanged date is read back as it was stored.
                tbD_OPEN.Text = Format(CDate(DS.Tables(0).Rows(0).Item("D_OPEN")), "dd.MM.yyyy")
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("KODV")) Then
                CmbKodValw.Text = ""
                TxtNameValw.Text = ""
            Else
                CmbKodValw.Text = Trim(DS.Tables(0).Rows(0).Item("KODV"))
                ' The looked-up name is what Check later tests, so a stored code missing from the
                ' currency list blocks saving.
                TxtNameValw.Text = VK.VALW_GetNameStr(CmbKodValw.Text.Trim)
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("TYPE_SCHET_ID")) Then
                cmbTypeSchet.SelectedIndex = -1
            Else
                For I = 0 To DS_TypesSchet.Tables(0).Rows.Count - 1
                    ' Item I + 1 is selected to skip the blank entry; for example, row 0 becomes
                    ' combo item 1.
                    If DS_TypesSchet.Tables(0).Rows(I).Item("TYPE_SCHET_ID") = DS.Tables(0).Rows(0).Item("TYPE_SCHET_ID") Then
                        cmbTypeSchet.SelectedIndex = I + 1
                    End If
                Next
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("PRIM")) Then
                TxtPRIM.Text = ""
            Else
                TxtPRIM.Text = Trim(DS.Tables(0).Rows(0).Item("PRIM"))
            End If

        Catch ex As Exception
            ' The form stays open with whatever fields were filled before the exception.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SCHET_SELECT_BY_ID: " & vbCrLf & _
                             ex.Message.ToString, Me.Text)
        Finally
            ' In the Finally block, so the close runs after success, after an error and after the
            ' early exit for a missing row.
            gConString.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Same button for both modes; the caption was set in Load.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If Priz_ADD Then
            AddSchet()
        Else
            EditSchet()
        End If
    End Sub


    ''' <summary>
    ''' Checks the fields, resolves the type key, runs U_SCHET_INSERT and acts on its RC: 0 stores
    ''' the new key and refreshes both grids, and 10, 20 and 30 show their messages.
    ''' </summary>
    Private Sub AddSchet()
        Dim DA As SqlDataAdapter
        Dim DS As New DataSet
        Dim RC As Integer
        Dim cTypeSchet As String = ""

        If Check() = False Then Exit Sub

        If cmbTypeSchet.Text.Trim.Length > 0 Then
            ' Combo item N maps to row N - 1 because of the blank item; for example, item 3 reads
            ' row 2.
            cTypeSchet = DS_TypesSchet.Tables(0).Rows(cmbTypeSchet.SelectedIndex - 1).Item("TYPE_SCHET_ID").ToString.Trim
        End If

        Try
            ' Fields are passed as named SQL parameters bound by SetSchetParameters; @SCHET_ID and
            ' @RC go in as 0, and the result is read from the RC and SCHET_ID columns of the
            ' returned row.
            DA = New SqlDataAdapter( _
                "EXECUTE U_SCHET_INSERT " & _
                "@RESIDENT_ID   = @RESIDENT_ID" & _
                ", @BANK_ID        = @BANK_ID" & _
                ", @N_SCHET       = @N_SCHET" & _
                ", @D_OPEN        = @D_OPEN" & _
                ", @TYPE_SCHET_ID = @TYPE_SCHET_ID" & _
                ",  @KODV	         = @KODV" & _
                ", @PRIM          = @PRIM" & _
                ", @SCHET_ID      = 0" & _
                ", @RC            = 0", _
                gConString)
            SetSchetParameters(DA.SelectCommand, cTypeSchet)
            DA.Fill(DS)
            ' Only the first row of the first result set is read, so the procedure must return its
            ' codes as a row.
            RC = CInt(DS.Tables(0).Rows(0).Item("RC"))
            Select Case RC
                Case 10
                    Common.MsgError("Ошибка при добавлении Счёта.", Me.Text)
                Case 20
                    Common.MsgError("Ошибка при вычислении идентификатора.", Me.Text)
                Case 30
                    Common.MsgError("Дублирование информации.", Me.Text)
                Case 0
                    MsgBox("Счёт добавлен в базу данных.", 64, Me.Text)
                    ' Kept in gLastAddedID so the account grid can be positioned on the new
                    ' record.
                    gLastAddedID.SCHET_ID = DS.Tables(0).Rows(0).Item("SCHET_ID")
                    FrmScheta.Load_Grid(gLastAddedID.SCHET_ID)

                    'Обновить таблицу банков и указать на банк добавленного счёта
                    PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, _
                                   FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID", DefBANK_ID_For_Schet(gLastAddedID.SCHET_ID))

                    ' The form stays open for further adds; whether fields are cleared depends on
                    ' Priz_Clear_Fields.
                    Clear_Window()
                    TxtNumberSchet.Focus()
                Case Else
                    ' Codes not listed above are shown in a separate programmer message.
                    Common.MsgError("Необработанный код возврата процедуры U_SCHET_INSERT: " & RC.ToString, _
                                     "Сообщение для программиста")
            End Select
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SCHET_INSERT: " & vbCrLf & _
                             ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as AddSchet with U_SCHET_UPDATE plus the account key. Codes 12 to 14 and 16 match
    ''' the locks FillFields sets, so they arise when the stored references change after the form
    ''' was opened.
    ''' </summary>
    Private Sub EditSchet()
        Dim DA As SqlDataAdapter
        Dim DS As New DataSet
        Dim RC As Integer
        Dim cTypeSchet As String = ""

        If Check() = False Then Exit Sub

        If cmbTypeSchet.Text.Trim.Length > 0 Then
            cTypeSchet = DS_TypesSchet.Tables(0).Rows(cmbTypeSchet.SelectedIndex - 1).Item("TYPE_SCHET_ID").ToString.Trim
        End If

        Try
            DA = New SqlDataAdapter( _
                "EXECUTE U_SCHET_UPDATE " & _
                " @RESIDENT_ID   = @RESIDENT_ID" & _
                ", @SCHET_ID      = @SCHET_ID" & _
                ", @BANK_ID        = @BANK_ID" & _
                ", @N_SCHET       = @N_SCHET" & _
                ", @D_OPEN        = @D_OPEN" & _
                ", @TYPE_SCHET_ID = @TYPE_SCHET_ID" & _
                ",  @KODV	         = @KODV" & _
                ", @PRIM          = @PRIM" & _
                ", @RC            = 0", _
               gConString)
            SetSchetParameters(DA.SelectCommand, cTypeSchet)
            ' Added after the shared parameters; SQL parameters bind by name, so their order in
            ' the collection does not matter.
            DA.SelectCommand.Parameters.Add("@SCHET_ID", SqlDbType.Int).Value = ID_Saved
            DS.Clear()
            DA.Fill(DS)
            RC = CInt(DS.Tables(0).Rows(0).Item("RC"))
            Select Case RC
                Case 10
                    Common.MsgError("Ошибка при обновлении информации.", Me.Text)
                Case 12
                    Common.MsgError("Невозможно изменить уполномоченный Банк Счёта, так как есть платежи со ссылкой на данный Счёт.", Me.Text)
                Case 13
                    Common.MsgError("Невозможно изменить уполномоченный Банк Счёта, так как есть валютные операции со ссылкой на данный Счёт.", Me.Text)
                Case 14
                    Common.MsgError("Невозможно изменить уполномоченный Банк Счёта, так как есть поступления валюты РФ со ссылкой на данный Счёт.", Me.Text)
                Case 15
                    Common.MsgError("Счёт не найден. Обновите списочную форму.", Me.Text)
                Case 16
                    Common.MsgError("Невозможно изменить валюту Счёта (код 643), так как есть Справки о поступлении валюты РФ со ссылкой на данный Счёт.", Me.Text)
                Case 30
                    Common.MsgError("Дублирование информации.", Me.Text)
                Case 0
                    MsgBox("Изменения внесены в базу данных.", 64, Me.Text)

                    ' Reloads the account list positioned on the edited account; the form stays
                    ' open and the fields keep their values.
                    FrmScheta.Load_Grid(ID_Saved)

                    'Обновить таблицу банков и указать на банк изменённого счёта
                    PositionInGrid("FrmBanks", FrmBanks.intStateFrm, FrmBanks.FGrid, FrmBanks.intFGridRowCount, _
                                   FrmBanks.FTS, FrmBanks.FTSColumnsCount, "BANK_ID", DefBANK_ID_For_Schet(ID_Saved))

                    TxtNumberSchet.Focus()
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_SCHET_UPDATE: " & RC.ToString, _
                                    "Сообщение для программиста")
            End Select
        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SCHET_UPDATE: " & vbCrLf & _
                             ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Binds the six fields shared by the insert and update commands and must run before Fill. The
    ''' bank key comes from the DS_Banks row at cmbBanks.SelectedIndex, so a bank must be selected.
    ''' </summary>
    Private Sub SetSchetParameters(ByVal cmd As SqlCommand, ByVal cTypeSchet As String)
        cmd.Parameters.Add("@RESIDENT_ID", SqlDbType.Int).Value = RESIDENT_ID_Saved
        cmd.Parameters.AddWithValue("@BANK_ID", DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID"))
        cmd.Parameters.AddWithValue("@N_SCHET", TxtNumberSchet.Text.Trim)
        ' An empty date is sent as NULL, otherwise it is parsed as day.month.four-digit year with
        ' the invariant culture. Text in any other form throws, and the caller's Catch reports it
        ' as a procedure error.
        If tbD_OPEN.Text.Trim.Length = 0 Then
            cmd.Parameters.Add("@D_OPEN", SqlDbType.DateTime).Value = DBNull.Value
        Else
            cmd.Parameters.Add("@D_OPEN", SqlDbType.DateTime).Value = _
                Date.ParseExact(tbD_OPEN.Text.Trim, "dd.MM.yyyy", System.Globalization.CultureInfo.InvariantCulture)
        End If
        ' An empty type key is stored as NULL rather than an empty string.
        cmd.Parameters.AddWithValue("@TYPE_SCHET_ID", NullIfEmpty(cTypeSchet))
        ' Sent as text without a NULL check, since Check already refused an empty code.
        cmd.Parameters.AddWithValue("@KODV", CmbKodValw.Text.Trim)
        cmd.Parameters.AddWithValue("@PRIM", NullIfEmpty(TxtPRIM.Text.Trim))
    End Sub

    ''' <summary>
    ''' Turns Nothing or the empty string into DBNull; a string of spaces passes through, which is
    ''' why callers trim first.
    ''' </summary>
    Private Shared Function NullIfEmpty(ByVal s As String) As Object
        If s Is Nothing OrElse s.Length = 0 Then Return DBNull.Value
        Return s
    End Function

    ''' <summary>
    ''' Tests in form order and stops at the first failure, which beeps, shows a warning and focuses
    ''' that control. It returns True only when all five tests pass.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        If cmbBanks.Text.Length = 0 Then
            Beep()
            MsgBox("Отсутствует Уполномоченный Банк.", 48, Me.Text)
            cmbBanks.Focus()
            Exit Function
        End If

        If TxtNumberSchet.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует номер Счёта.", 48, Me.Text)
            TxtNumberSchet.Focus()
            Exit Function
        End If

        If tbD_OPEN.Text.Trim.Length > 0 Then
            ' Both sides go through Common.FormatDateForEqual, with today formatted as dd.MM.yyyy
            ' like the field; only a strictly greater date is rejected, so today is allowed.
            If Common.FormatDateForEqual(tbD_OPEN.Text.Trim) > _
                Common.FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
                Beep()
                MsgBox("Дата превышает текущую дату.", 48, Me.Text)
                tbD_OPEN.Focus()
                Exit Function
            End If
        End If

        If CmbKodValw.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты Счёта.", 48, Me.Text)
            CmbKodValw.Focus()
            Exit Function
        End If

        ' The name is filled only when the code is found in the currency list, so an empty name
        ' means an unknown code even when the code box has text.
        If TxtNameValw.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Код валюты отсутствует в справочнике валют.", 48, Me.Text)
            CmbKodValw.Focus()
            Exit Function
        End If

        Check = True
    End Function

    ''' <summary>
    ''' Shared, so the account list form can call it without opening this form; it deletes the
    ''' account named by RESIDENT_ID_Saved and ID_Saved.
    ''' </summary>
    Public Shared Sub DeleteScheta()
        Dim DA As SqlDataAdapter
        Dim DS As New DataSet
        Dim RC As Integer

        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete.
        If MsgBox("Вы действительно хотите удалить Счёт Участника ВЭД?", _
                  MsgBoxStyle.OkCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, _
                  "Удаление Счёта Участника ВЭД") = MsgBoxResult.Ok Then

            Try
                DA = New SqlDataAdapter( _
                    "EXECUTE U_SCHET_DELETE " & _
                    " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                    ", @SCHET_ID    = " & ID_Saved.ToString & _
                    ", @RC          = 0", _
                   gConString)
                DA.Fill(DS)
                RC = CInt(DS.Tables(0).Rows(0).Item("RC"))
                Select Case RC
                    Case 10
                        Common.MsgError("Ошибка при удалении Счёта Участника ВЭД.", _
                                        "Удаление информации о Счёте Участника ВЭД")
                    ' Codes 140, 150 and 160 each name a kind of record that still uses the
                    ' account; nothing is deleted.
                    Case 140
                        Common.MsgError("Удалять счёт нельзя, так как существует Справка о валютных операциях, использующая удаляемый счёт.", _
                                        "Удаление информации о Счёте Участника ВЭД")
                    Case 150
                        Common.MsgError("Удалять счёт нельзя, так как существует Справка о поступлении валюты РФ, использующая удаляемый счёт.", _
                                        "Удаление информации о Счёте Участника ВЭД")
                    Case 160
                        Common.MsgError("Удалять счёт нельзя, так как существует платёж, использующий удаляемый счёт.", _
                                        "Удаление информации о Счёте Участника ВЭД")
                    Case 0
                        ' Reloads the list with 0 because the deleted key no longer exists to
                        ' position on.
                        FrmScheta.Load_Grid(0)
                        MsgBox("Изменения внесены в базу данных.", 64, "Удаление информации о Счёте Участника ВЭД")
                    Case Else
                        Common.MsgError("Необработанный код возврата процедуры U_SCHET_DELETE: " & RC.ToString, _
                                        "Сообщение для программиста")
                End Select
            Catch ex As Exception
                Common.MsgError("Ошибка при выполнении хранимой процедуры U_SCHET_DELETE: " & vbCrLf & _
                                 ex.Message.ToString, "Удаление информации о Счёте Участника ВЭД")
            Finally
                gConString.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Updates the currency name when a code is picked from the list; LostFocus below covers codes
    ''' typed by hand.
    ''' </summary>
    Private Sub CmbKodValw_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbKodValw.SelectedIndexChanged
        TxtNameValw.Text = VK.VALW_GetNameStr(CmbKodValw.Text.Trim)
    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ' Очищение формы
    Private Sub Clear_Window()
        ' When Priz_Clear_Fields is False nothing is cleared. The bank is never cleared, so the
        ' next account goes to the same bank.
        If Priz_Clear_Fields Then
            TxtNumberSchet.Text = ""
            tbD_OPEN.Text = ""
            TxtPRIM.Text = ""
            ' A currency locked in Load or FillFields is kept along with its name.
            If CmbKodValw.Enabled Then
                TxtNameValw.Text = ""
                CmbKodValw.SelectedIndex = -1
            End If
            cmbTypeSchet.SelectedIndex = -1
        End If
    End Sub

    Private Sub TxtNumberSchet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtNumberSchet.KeyDown
        ' Enter acts like Tab, moving forward in tab order and wrapping at the end.
        If e.KeyCode = 13 Then  ' Key Enter
            e.Handled = True
            Me.SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True) '  Перейти на следующий объект на форме
        End If
    End Sub

    Private Sub TxtNumberSchet_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtNumberSchet.GotFocus
        TxtNumberSchet.SelectionLength = 0
    End Sub

    Private Sub CmbKodValw_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbKodValw.KeyDown
        If e.KeyCode = 13 Then  ' Key Enter
            Me.SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True) '  Перейти на следующий объект на форме
        End If
    End Sub

    Private Sub TxtPRIM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtPRIM.KeyDown
        If e.KeyCode = 13 Then  ' Key Enter
            ' Enter in the note field jumps back to the account number instead of moving on.
            TxtNumberSchet.Focus()
        End If
    End Sub

    Private Sub TxtPRIM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtPRIM.GotFocus
        TxtPRIM.SelectionLength = 0
    End Sub

    Private Sub CmbKodValw_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbKodValw.LostFocus
        TxtNameValw.Text = VK.VALW_GetNameStr(CmbKodValw.Text.Trim)
    End Sub

    Private Sub FrmSchetaD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The Enter character is marked handled, so Enter moves focus without reaching any other
        ' handler.
        If CStr(e.KeyChar) = Chr(13) Then e.Handled = True 'Отключение реакции на нажатие клавиши ENTER(13) 
    End Sub

    Private Sub tbD_OPEN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_OPEN.KeyDown
        If e.KeyCode = 13 Then  ' Key Enter
            e.Handled = True
            Me.SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True) '  Перейти на следующий объект на форме
        End If
    End Sub

    Private Sub tbD_OPEN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OPEN.LostFocus
        Common.FormatInputDate(tbD_OPEN)
    End Sub

    Private Sub tbD_OPEN_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OPEN.TextChanged
        Common.FiltrInputDate(tbD_OPEN)
    End Sub

    Private Sub tbD_OPEN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_OPEN.GotFocus
        tbD_OPEN.SelectionLength = 0
    End Sub

    Private Sub cmbTypeSchet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbTypeSchet.KeyDown
        If e.KeyCode = 13 Then  ' Key Enter
            e.Handled = True
            Me.SelectNextControl(CType(sender, System.Windows.Forms.Control), True, True, True, True) '  Перейти на следующий объект на форме
        End If
    End Sub

    Private Sub cmbTypeSchet_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbTypeSchet.MouseMove
        If cmbTypeSchet.Text.Trim.Length > 0 Then
            TTTypeSchet.SetToolTip(Me.cmbTypeSchet, cmbTypeSchet.Text.Trim)
        Else
            TTTypeSchet.RemoveAll()
        End If
    End Sub

    Private Sub btnAddBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddBank.Click
        Dim I As Integer

        ' Reset to 0 so that a positive value after the dialog means FrmBankD recorded a new bank.
        gLastAddedID.BANK_ID = 0
        Dim P_Id As New FrmBankD
        ' Shared flag on FrmBankD, set before ShowDialog so the dialog opens in add mode.
        FrmBankD.Priz_ADD = True '  "Добавление информации о Банке"

        P_Id.ShowDialog()
        P_Id.Dispose()
        If gLastAddedID.BANK_ID > 0 Then
            'Обновляем ComboBox банков участника ВЭД
            cmbBanks.Items.Clear()
            ' The bank list is read again so it contains the new bank, then the matching row is
            ' selected.
            If VK.Read_Banks_DS(cmbBanks, DS_Banks) = 0 Then cmbBanks.SelectedIndex = -1 'Значение в списке не установлено 
            For I = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If DS_Banks.Tables(0).Rows(I).Item("BANK_ID") = gLastAddedID.BANK_ID Then
                    cmbBanks.SelectedIndex = I
                    Exit For
                End If
            Next
        End If

    End Sub

End Class
End Namespace
