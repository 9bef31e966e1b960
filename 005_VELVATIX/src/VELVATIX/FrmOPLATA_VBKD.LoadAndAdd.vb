Option Strict Off
Option Explicit On
Namespace VELVATIX
Partial Public Class FrmOPLATA_VBKD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refuses to open unless both a resident and a passport are selected, with both IDs positive.
    ''' It then fills every lookup list. In edit mode it loads the record last, so that FillFields
    ''' can find items in lists that are already filled.
    ''' </summary>
    Private Sub FrmOPLATA_VBKD_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' An ID of zero or less means nothing is selected. Exit Sub after Close stops the rest of
        ' the loading from running on a form that is closing.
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
        '---- Отключаем Кнопку Коррекция, если пользователь имеет роль AUDIT --- 17/11/2009
        If gUserRole = "AUDIT" Then BtnAdd.Enabled = False
        ' The passport number must be in place before FillCmbKODOP runs, because that method takes
        ' character 20 of a 22-character number to choose which operation codes to load.
        tbN_PS.Text = Read_PS_N_by_ID(RESIDENT_ID_Saved, PS_ID_Saved)
        ' CheckedChanged fires only when the value actually changes, and its handler reloads the
        ' code and direction lists. The explicit FillCmbKODOP call below builds the code list even
        ' if the button was already checked.
        RadioBtn_138I.Checked = True
        Call FillCmbKODOP()

        ' The lists are cleared before reading so that they are not filled twice. When the read
        ' returns 0, both lists of the pair are left with no selection.
        cmbVALP.Items.Clear()
        cmbNameVALP.Items.Clear()
        If VALWRead_For_2(cmbVALP, cmbNameVALP) = 0 Then
            cmbVALP.SelectedIndex = -1
            cmbNameVALP.SelectedIndex = -1
        End If

        ' The contract price currency uses its own pair of lists, so it can be chosen
        ' independently of the payment currency.
        cmbVALK.Items.Clear()
        cmbNameVALK.Items.Clear()
        If VALWRead_For_2(cmbVALK, cmbNameVALK) = 0 Then
            cmbVALK.SelectedIndex = -1
            cmbNameVALK.SelectedIndex = -1
        End If

        cmbCountry.Items.Clear()
        CmbNameCountry.Items.Clear()
        ' CountryRead takes the name list first and the code list second, which is the reverse of
        ' the argument order used by VALWRead_For_2.
        If CountryRead(CmbNameCountry, cmbCountry) = 0 Then
            cmbCountry.SelectedIndex = -1
            CmbNameCountry.SelectedIndex = -1
        End If

        ' The bank country lists are copied item by item from the country lists. This keeps item i
        ' of the code list paired with item i of the name list. The loop count comes from
        ' cmbCountry.
        Dim i As Integer
        For i = 0 To cmbCountry.Items.Count - 1
            cmbKODS_IN_BANK.Items.Add(cmbCountry.Items(i))
            cmbNameCountry_IN_BANK.Items.Add(CmbNameCountry.Items(i))
        Next i

        '------------ PAGE 2
        cmbTYPE.Items.Clear()
        ' Each detail item starts with its digit. Add sends only that first character, and
        ' FillFields selects by prefix, so a stored "2" selects "2 - ИМПОРТ".
        cmbTYPE.Items.Add("1 - ЭКСПОРТ")
        cmbTYPE.Items.Add("2 - ИМПОРТ")
        cmbTYPE.Items.Add("3 - УСЛУГИ РЕЗИДЕНТА")
        cmbTYPE.Items.Add("4 - УСЛУГИ НЕРЕЗИДЕНТА")
        cmbTYPE.SelectedIndex = -1
        ' The list stays disabled until cmbKODOP_SelectedIndexChanged enables it for codes 35010
        ' or 35020 when a passport number is present.
        cmbTYPE.Enabled = False
        cmbTYPE_99010.Items.Clear()
        cmbTYPE_99010.Items.Add("1 - ОСНОВНОЙ ДОЛГ")
        cmbTYPE_99010.Items.Add("2 - ПРОЦЕНТНЫЕ ПЛАТЕЖИ")
        cmbTYPE_99010.SelectedIndex = -1
        ' The list is enabled only for code 99010 when character 20 of a 22-character passport
        ' number is 5 or 6.
        cmbTYPE_99010.Enabled = False


        '-------------------------------------------------
        If Priz_ADD Then
            ' Priz_ADD sets the title and the button caption here, and BtnAdd_Click reads the same
            ' flag to choose between Add and Edit.
            Me.Text = "Добавление Платежа другого банка"
            BtnAdd.Text = "Добавить"
        Else
            Me.Text = "Коррекция Платежа другого банка"
            BtnAdd.Text = "Записать"
            ' The stored record is loaded only after all lists are filled, so that the index
            ' lookups in FillFields can find their items.
            FillFields()
        End If

    End Sub
    ''' <summary>
    ''' Reads one payment by the three saved IDs through U_OPLATA_VBK_SELECT_BY_ID and copies the
    ''' first row into the controls. A null column clears or deselects its control. The form closes
    ''' if no row comes back.
    ''' </summary>
    Private Sub FillFields()
        Dim SQL_TEXT As String
        Dim dataReader As SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        Try
            SQL_TEXT = "EXECUTE U_OPLATA_VBK_SELECT_BY_ID " & _
                       " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                       ", @PS_ID       = " & PS_ID_Saved.ToString & _
                       ", @OPL_VBK_ID  = " & ID_Saved.ToString

            dataReader = New SqlClient.SqlDataAdapter(SQL_TEXT, gConString)
            ds.Clear()
            dataReader.Fill(ds)
            ' No row means the payment cannot be found by these IDs, so the form closes instead of
            ' showing empty fields.
            If (ds.Tables(0).Rows.Count <= 0) Then
                MsgError("Платёж другого банка не найден. Обновите список Платежей в других банках.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            '------------------------- заполняем поля ---------------------------
            If IsDBNull(ds.Tables(0).Rows(0).Item("NPP_VBK")) Then tbNPP.Text = "" Else tbNPP.Text = Trim(CStr(ds.Tables(0).Rows(0).Item("NPP_VBK")))

            ' A value of "0" selects 117-I, and any other non-null value selects 138-I. Null keeps
            ' the 138-I default set in Load. Changing the radio button reloads the code and
            ' direction lists, which is why this runs before direction and code are restored.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PRIZ_138")) Then
                If ds.Tables(0).Rows(0).Item("PRIZ_138").ToString() = "0" Then
                    RadioBtn_117I.Checked = True
                Else
                    RadioBtn_138I.Checked = True
                End If
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("D_REFER")) Then tbD_REFER.Text = "" Else tbD_REFER.Text = Format(ds.Tables(0).Rows(0).Item("D_REFER"), "dd.MM.yyyy")
            ' A payment dated on or after the cutoff forces 138-I and disables 117-I. This is the
            ' same rule that tbD_REFER_LostFocus applies when the date is typed.
            If FormatDateForEqual(tbD_REFER.Text.Trim()) >= FormatDateForEqual("01.10.2012") Then
                RadioBtn_138I.Checked = True
                RadioBtn_117I.Checked = False
                RadioBtn_117I.Enabled = False
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("DIRECTION")) Then
                cmbDIRECTION.SelectedIndex = -1
            Else
                ' Direction is stored as one character, and FindString matches it as a prefix, so
                ' "2" selects "2 - списание".
                cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindString(Trim(ds.Tables(0).Rows(0).Item("DIRECTION")))
            End If
            If IsDBNull(ds.Tables(0).Rows(0).Item("KODOP")) Then
                cmbKODOP.SelectedIndex = -1
            Else
                ' The code is set through Text rather than by index, so a stored code that is
                ' absent from the current list is still shown. Check then warns about it when
                ' saving.
                cmbKODOP.Text = ds.Tables(0).Rows(0).Item("KODOP").ToString()
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("TYPE")) Then
                cmbTYPE.SelectedIndex = -1
            Else
                cmbTYPE.SelectedIndex = cmbTYPE.FindString(ds.Tables(0).Rows(0).Item("TYPE").ToString().Trim())
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("TYPE_99010")) Then
                cmbTYPE_99010.SelectedIndex = -1
            Else
                cmbTYPE_99010.SelectedIndex = cmbTYPE_99010.FindString(ds.Tables(0).Rows(0).Item("TYPE_99010").ToString().Trim())
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("VALP")) Then
                cmbVALP.SelectedIndex = -1
            Else
                cmbVALP.Text = Trim(CStr(ds.Tables(0).Rows(0).Item("VALP")))
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("SUMP")) Then tbSUMP.Text = "" Else tbSUMP.Text = CStr(Trim(CStr(ds.Tables(0).Rows(0).Item("SUMP"))))

            If IsDBNull(ds.Tables(0).Rows(0).Item("VALK")) Then
                cmbVALK.SelectedIndex = -1
            Else
                ' An exact match selects the item if there is one. The text is then set anyway, so
                ' the stored currency survives even when no list item matches.
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(Trim(CStr(ds.Tables(0).Rows(0).Item("VALK"))))
                cmbVALK.Text = Trim(CStr(ds.Tables(0).Rows(0).Item("VALK")))
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("SUMK")) Then tbSUMK.Text = "" Else tbSUMK.Text = Trim(CStr(ds.Tables(0).Rows(0).Item("SUMK")))

            If IsDBNull(ds.Tables(0).Rows(0).Item("D_OZHID")) Then
                tbD_OZHID.Text = ""
            Else
                tbD_OZHID.Text = Format(ds.Tables(0).Rows(0).Item("D_OZHID"), "dd.MM.yyyy")
                ' A stored expected date re-enables the field, which the 117-I handler may have
                ' disabled.
                tbD_OZHID.Enabled = True
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("KODS")) Then
                cmbCountry.SelectedIndex = -1
            Else
                cmbCountry.Text = Trim(CStr(ds.Tables(0).Rows(0).Item("KODS")))
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("KODS_IN_BANK")) Then
                cmbKODS_IN_BANK.SelectedIndex = -1
            Else
                cmbKODS_IN_BANK.Text = Trim(CStr(ds.Tables(0).Rows(0).Item("KODS_IN_BANK")))
                ' A stored bank country re-enables its list so that the value can be edited.
                cmbKODS_IN_BANK.Enabled = True
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("KOR")) Then
                ' Any non-null value in KOR checks the box. Add writes '*' when the box is checked
                ' and NULL otherwise.
                chkKOR.Checked = False
            Else
                chkKOR.Checked = True
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("PRIM")) Then tbPRIM.Text = "" Else tbPRIM.Text = Trim(CStr(ds.Tables(0).Rows(0).Item("PRIM")))

            If IsDBNull(ds.Tables(0).Rows(0).Item("REGNB")) Then
                tbREGNB1.Text = ""
                tbREGNB2.Text = ""
            Else
                ' REGNB is stored as four characters, a slash, and four characters, the same form
                ' Add builds. For example, "1234/5678" gives "1234" and "5678". A shorter stored
                ' value makes Substring throw, and the Catch reports it.
                tbREGNB1.Text = Trim(CStr(ds.Tables(0).Rows(0).Item("REGNB"))).ToString.Substring(0, 4)
                tbREGNB2.Text = Trim(CStr(ds.Tables(0).Rows(0).Item("REGNB"))).ToString.Substring(5, 4)
            End If

            '-------------------- REGNB_KOR
            If IsDBNull(ds.Tables(0).Rows(0).Item("REGNB_KOR")) Then
                tbREGNB_KOR1.Text = ""
                tbREGNB_KOR2.Text = ""
            Else
                ' The correspondent bank number is split with the same 4 + slash + 4 layout as
                ' REGNB.
                tbREGNB_KOR1.Text = Trim(CStr(ds.Tables(0).Rows(0).Item("REGNB_KOR"))).ToString.Substring(0, 4)
                tbREGNB_KOR2.Text = Trim(CStr(ds.Tables(0).Rows(0).Item("REGNB_KOR"))).ToString.Substring(5, 4)
            End If

            If IsDBNull(ds.Tables(0).Rows(0).Item("KODOP_XML")) Then tbKODOP_XML.Text = "" Else tbKODOP_XML.Text = Trim(CStr(ds.Tables(0).Rows(0).Item("KODOP_XML")))
            ' A null flag jumps to the end of the Try block and leaves the checkbox unchanged.
            If IsDBNull(ds.Tables(0).Rows(0).Item("PRIZ_USE_CALC_FOR_DOG")) Then GoTo lFinish
            ' Only "1" checks the box. Any other value clears it.
            If ds.Tables(0).Rows(0).Item("PRIZ_USE_CALC_FOR_DOG").ToString = "1" Then chkPRIZ_USE_CALC_FOR_DOG.Checked = True Else chkPRIZ_USE_CALC_FOR_DOG.Checked = False
            '---------------------------------
lFinish:
        Catch ex As System.Exception
            ' Exit Sub here still runs the Finally block.
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_VBK_SELECT_BY_ID: " & vbNewLine & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Finally runs on every path, including the early Exit Sub when no row is found.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Priz_ADD, set before the form opens, decides whether the button inserts a new payment or
    ''' saves changes.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtnAdd.Click
        If Priz_ADD Then
            Add()
        Else
            Edit()
        End If
    End Sub

    ''' <summary>
    ''' Validates with Check, turns each field into an SQL literal or NULL, and runs
    ''' U_OPLATA_VBK_INSERT. It then reads the result code RC from the first returned row and turns
    ''' it into a message and a focused field.
    ''' </summary>
    Private Sub Add()
        Dim SQL_TEXT As String
        Dim dataReader As SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        ' Check has already shown its message and focused the field, so nothing is sent to the
        ' database.
        If Not Check() Then Exit Sub
        Dim RC As Integer
        Dim DIRECTION As String = ""
        ' These variables hold complete literals with their quotes, or the bare word NULL, so they
        ' are joined into the command without adding quotes.
        Dim PRIZ_138 As String = "'0'"
        Dim REGNB As String = ""
        Dim REGNB_KOR As String = ""
        Dim TYPE As String = ""
        Dim TYPE_99010 As String = ""
        Dim PRIZ_USE_CALC_FOR_DOG As String = "'0'"
        If RadioBtn_138I.Checked Then PRIZ_138 = "'1'" Else PRIZ_138 = "'0'"

        ' Only the leading digit of the direction is sent. For example, "2 - списание" becomes
        ' '2'.
        If cmbDIRECTION.Text.Trim.Length = 0 Then DIRECTION = "NULL" Else DIRECTION = "'" + cmbDIRECTION.Text.Trim.Substring(0, 1) + "'"

        ' Both halves must be filled in, otherwise NULL is sent. For example, "1234" and "5678"
        ' become '1234/5678', the form that FillFields splits. Single quotes are doubled.
        If tbREGNB1.Text.Length > 0 And tbREGNB2.Text.Length > 0 Then REGNB = "'" + tbREGNB1.Text.Replace("'", "''") + "/" + tbREGNB2.Text.Replace("'", "''") + "'" Else REGNB = "NULL"
        If tbREGNB_KOR1.Text.Length > 0 And tbREGNB_KOR2.Text.Length > 0 Then REGNB_KOR = "'" + tbREGNB_KOR1.Text.Replace("'", "''") + "/" + tbREGNB_KOR2.Text.Replace("'", "''") + "'" Else REGNB_KOR = "NULL"
        ' As with direction, only the leading digit of the detail item is sent, such as '3' for "3
        ' - УСЛУГИ РЕЗИДЕНТА".
        If cmbTYPE.Text.Trim.Length = 0 Then TYPE = "NULL" Else TYPE = "'" + cmbTYPE.Text.Trim.Substring(0, 1) + "'"
        If cmbTYPE_99010.Text.Trim.Length = 0 Then TYPE_99010 = "NULL" Else TYPE_99010 = "'" + cmbTYPE_99010.Text.Trim.Substring(0, 1) + "'"
        If chkPRIZ_USE_CALC_FOR_DOG.Checked Then PRIZ_USE_CALC_FOR_DOG = "'1'" Else PRIZ_USE_CALC_FOR_DOG = "'0'"

        Try
            ' Text values have their quotes doubled. Sums and dates go through FormatSumForSQL and
            ' FormatDateForSQL. OPL_VBK_ID and RC are passed as 0, and their real values come back
            ' in the result row.
            SQL_TEXT = "EXECUTE U_OPLATA_VBK_INSERT " & _
                       "@RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & _
                       ",  @PS_ID        = " & PS_ID_Saved.ToString & _
                       ",  @NPP_VBK      = " & IIf(tbNPP.Text.Trim.Length = 0, "NULL", "'" + tbNPP.Text.Trim.Replace("'", "''") + "'") & _
                       ",  @DIRECTION    = " & DIRECTION.Trim() & _
                       ",  @KODOP        = '" & cmbKODOP.Text.Replace("'", "''") & _
                       "',  @VALP         = '" & cmbVALP.Text.Replace("'", "''") & _
                       "',  @SUMP         = " & FormatSumForSQL(tbSUMP.Text.Trim) & _
                       ", @VALK         = " & IIf(cmbVALK.Text.Trim.Length = 0, "NULL", "'" + cmbVALK.Text.Trim().Replace("'", "''") + "'") & _
                       ",  @SUMK         = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
                       ", @KODS         = '" & cmbCountry.Text.Trim.Replace("'", "''") & _
                       "', @D_REFER      = " & FormatDateForSQL(tbD_REFER.Text.Trim) & _
                       ",  @PRIZ_138     = " & PRIZ_138.ToString & _
                       " ,  @KOR          = " & (IIf(chkKOR.Checked = False, "NULL", "'*'")).ToString & _
                       ", @D_OZHID      = " & IIf(tbD_OZHID.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_OZHID.Text.Trim)) & _
                       ",  @PRIM         = " & IIf(tbPRIM.Text.Trim.Length = 0, "NULL", "'" + CheckQuotes(tbPRIM.Text.Trim()) + "'") & _
                       ",  @USER_ID" & vbTab & "    = '" & gAppUserName.ToString() & _
                       "', @TYPE         = " & TYPE & _
                       " ,  @TYPE_99010   = " & TYPE_99010 & _
                       " ,  @KODS_IN_BANK = " & IIf(cmbKODS_IN_BANK.Text.Trim.Length = 0, "NULL", "'" + cmbKODS_IN_BANK.Text.Trim().Replace("'", "''") + "'") & _
                       ",  @REGNB        = " & REGNB & _
                       ",  @REGNB_KOR    = " & REGNB_KOR & _
                       ",  @KODOP_XML    = " & IIf(tbKODOP_XML.Text.Trim.Length = 0, "NULL", "'" + CheckQuotes(tbKODOP_XML.Text.Trim()) + "'") & _
                       ",  @PRIZ_USE_CALC_FOR_DOG     = " & PRIZ_USE_CALC_FOR_DOG & _
                       " ,  @OPL_VBK_ID   = " & 0 & _
                       ",  @RC           = " & 0

            dataReader = New SqlClient.SqlDataAdapter(SQL_TEXT, gConString)
            dataReader.Fill(ds)
            ' If the procedure returns no row, indexing throws and the Catch reports the error.
            RC = ds.Tables(0).Rows(0).Item("RC")

            ' RC:
            '         0 - платеж добавлен
            '        10 - ошибка при добавлении платежа
            '        20 - ошибка при вычислении идентификатора платежа
            '        30 - паспорт сделки не найден
            '        40 - код валюты платежа не найден в справочнике
            '        45 - код валюты цены контракта не найден в справочнике
            '        47 - Код валюты цены контракта (договора) не соответсвует коду валюты, указанному в контракте (договоре)
            '        50 - код вида валютной операции не найден в справочнике
            '        56 - ПС отсутствует в БД
            '        58 - Не определён признак Идентификации платежа
            '        59 - Код ВО не входит в перечень кодов, действующих на дату поступления платежа
            '        60 - Платёж идентифицирован по 117-И, но дата платежа больше либо равна дате вступления в силу 138-И.
            '        61 - Не указан ожидаемый срок для платежа по ПС с признаком платежа 2,9 или 0 и кодом вида ВО 11100, 21100,23100 или 23110. Уточняем ожидаемый срок поступления документа.
            '        90 - код страны не найден в справочнике
            '        95 - код страны БВУиНО нерезидента не найден в справочнике (для первичной банка из перечня)
            '       100 - Ошибка при регистрации события.
            Select Case RC
                ' Each failure code shows its message and, where one field is at fault, focuses
                ' that field. Exit Sub leaves the form open so the clerk can correct it.
                Case 10
                    MsgError("Ошибка при добавлении Платежа другого банка.", Me.Text)
                    Exit Sub
                Case 20
                    MsgError("Ошибка при вычислении идентификатора Платежа другого банка.", Me.Text)
                    Exit Sub
                Case 40 'Код валюты платежа не найден в справочнике.
                    MsgError("Код валюты платежа отсутствует в справочнике.", Me.Text)
                    cmbVALP.Focus()
                    Exit Sub
                Case 45 'Код валюты цены контракта не найден в справочнике.
                    MsgError("Код валюты цены контракта отсутствует в справочнике.", Me.Text)
                    cmbVALK.Focus()
                    Exit Sub
                Case 47 'Код валюты цены контракта (договора) не соответсвует коду валюты, указанному в контракте (договоре).
                    MsgError("Код валюты цены контракта (договора) не соответсвует коду валюты, указанному в контракте (договоре).", Me.Text)
                    cmbVALK.Focus()
                    Exit Sub
                Case 50 'Код вида валютной операции не найден в справочнике.
                    MsgError("Код вида валютной операции отсутствует в справочнике.", Me.Text)
                    cmbKODOP.Focus()
                    Exit Sub
                Case 56 'ПС отсутствует в БД
                    MsgError("ПС отсутствует в БД.", Me.Text)
                    Exit Sub
                Case 58 'Не определён признак Идентификации платежа
                    MsgError("Не определён признак Идентификации платежа (по 117-И или по 138-И).", Me.Text)
                    RadioBtn_138I.Focus()
                    Exit Sub
                Case 59 'Код ВО не входит в перечень кодов, действующих дату платежа, или неверная идентификация платежа.
                    MsgError("Код ВО не входит в перечень кодов, действующих дату платежа, или неверная идентификация платежа.", Me.Text)
                    cmbKODOP.Focus()
                    Exit Sub
                Case 60 'Платёж идентифицирован по 117-И, но дата платежа больше либо равна дате вступления в силу 138-И.
                    MsgError("Платёж идентифицирован по 117-И, но дата платежа больше либо равна дате вступления в силу 138-И.", Me.Text)
                    tbD_REFER.Focus()
                    Exit Sub
                Case 61 'Не указан ожидаемый срок для платежа
                    MsgError("Не указан ожидаемый срок для платежа по ПС с признаком платежа 2,9 или 0 и кодом вида ВО 11100, 21100, 23100 или 23110.", Me.Text)
                    tbD_OZHID.Focus()
                    Exit Sub
                Case 90 'Код страны банка - отправителя (получателя) платежа не найден в справочнике
                    MsgError("Код страны банка - отправителя (получателя) платежа отсутствует в справочнике.", Me.Text)
                    cmbCountry.Focus()
                    Exit Sub

                Case 95 'Код страны банка - нерезидент не найден в справочнике
                    MsgError("Код страны банка - нерезидента отсутствует в справочнике.", Me.Text)
                    cmbKODS_IN_BANK.Focus()
                    Exit Sub

                Case 100

                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub

                ' On success, the new ID is taken from the same row. Priz_Save_Ok records that a
                ' save happened, the form stays open, and focus moves to the payment date for the
                ' next entry.
                Case 0
                    MsgBox("Платёж другого банка добавлен в базу данных.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                    '------------- Last added --------------
                    gLastAddedID.OPL_VBK_ID = ds.Tables(0).Rows(0).Item("OPL_VBK_ID")
                    '---------------------------------------
                    Priz_Save_Ok = True ' сигнально успешного снятия диалога


                    Clear_Window()

                Case Else
                    ' An unknown code is shown with its number so that it can be traced in the
                    ' procedure.
                    MsgError("Необработанный код возврата процедуры U_OPLATA_VBK_INSERT: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub
            End Select
            ' This line is reached only on success, because every other case exits first.
            tbD_REFER.Focus()

        Catch ex As System.Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_VBK_INSERT: " & vbNewLine & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Finally runs on every path, including the Exit Sub calls inside the Select and the
            ' Catch.
            gConString.Close()
        End Try

    End Sub
End Class
End Namespace
