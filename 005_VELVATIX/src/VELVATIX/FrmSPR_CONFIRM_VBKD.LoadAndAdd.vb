Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmSPR_CONFIRM_VBKD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lets the user add or correct a record of a document from another bank that belongs to the
    ''' deal passport of the selected participant. On load it checks the saved resident and passport
    ''' ids and fills the combo boxes from lookup readers. In edit mode (Priz_ADD false) it also
    ''' calls FillFields, which loads the existing row by RESIDENT_ID_Saved, PS_ID_Saved and
    ''' ID_Saved through a stored procedure. The button sends control to Add or Edit, again chosen
    ''' by Priz_ADD. Add runs Check, builds one EXECUTE text for the insert procedure, reads the
    ''' returned RC code, and turns each code into a message and a focused control. Every query uses
    ''' the shared gConString connection, which each method closes in its Finally block.
    ''' </summary>
    Private Sub FrmSPR_CONFIRM_VBKD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both ids must be positive, because zero or less means nothing was selected. Exit Sub is
        ' needed since Close does not stop the rest of this handler, so the lookups would
        ' otherwise still run with an invalid id.
        If RESIDENT_ID_Saved <= 0 Then
            Common.MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        If PS_ID_Saved <= 0 Then
            Common.MsgError("Не выбран Паспорт сделки.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        ' The audit role can open and view the form but cannot save from it. Only the button is
        ' disabled, so the fields stay editable.
        If gUserRole = "AUDIT" Then
            Me.BtnAdd.Enabled = False
        End If

        ' Shows the passport number, resolved from both saved ids, as the form's context.
        Me.tbN_PS.Text = Read_PS_N_by_ID(RESIDENT_ID_Saved, PS_ID_Saved)

        ' This is only the default for a new record. In edit mode FillFields may replace it with
        ' the stored PRIZ_138 value or with the forced date rule.
        Me.RadioBtn_138I.Checked = True                                     ' По умолчанию ставим признак идентификации по 138-И

        Dim RC As Integer

        Me.cmbVALP.Items.Clear()
        Me.cmbNameVALP.Items.Clear()                                        ' NameVALP нужен только для декодирования, 
        RC = VALWRead_For_2(Me.cmbVALP, Me.cmbNameVALP)                     ' т.к. cmbVALP заполняется не кодами а расшифровкой
        ' The selection is cleared only when the reader returns 0. Any other RC leaves the
        ' selection as the reader left it.
        If RC = 0 Then Me.cmbVALP.SelectedIndex = -1
        If RC = 0 Then Me.cmbNameVALP.SelectedIndex = -1

        Me.cmbVALK.Items.Clear()
        Me.cmbNameVALK.Items.Clear()
        RC = VALWRead_For_2(Me.cmbVALK, Me.cmbNameVALK)
        If RC = 0 Then Me.cmbVALK.SelectedIndex = -1
        If RC = 0 Then Me.cmbNameVALK.SelectedIndex = -1


        ' FillFields calls this again before it selects the stored KODD, so the exact match
        ' searches a freshly filled list.
        Call Me.FillCmbKODD()

        ' Each item text starts with its code digit. Add sends only the first character of the
        ' chosen text, and FillFields finds the item by prefix with FindString, so the leading
        ' digit must stay in each item.
        Me.CmbPRIZ_POST.Items.Clear()
        Me.CmbPRIZ_POST.Items.Add("1 – исполнение резидентом обязательств по контракту в счет ранее полученного аванса от нерезидента")
        Me.CmbPRIZ_POST.Items.Add("2 - предоставление резидентом коммерческого кредита нерезиденту в виде отсрочки оплаты")
        Me.CmbPRIZ_POST.Items.Add("3 - исполнение нерезидентом обязательств по контракту в счет ранее полученного аванса от резидента")
        Me.CmbPRIZ_POST.Items.Add("4 - предоставление нерезидентом коммерческого кредита резиденту в виде отсрочки оплаты")
        Me.CmbPRIZ_POST.SelectedIndex = -1

        Me.cmbKODS.Items.Clear()
        Me.cmbName_KODS.Items.Clear()
        RC = CountryRead(Me.cmbName_KODS, Me.cmbKODS)
        If RC = 0 Then Me.cmbKODS.SelectedIndex = -1
        If RC = 0 Then Me.cmbName_KODS.SelectedIndex = -1

        ' Only edit mode reads an existing record. Add mode keeps the empty defaults set above.
        If Priz_ADD Then
            Me.Text = "Добавление ПД другого банка"
            BtnAdd.Text = "Добавить"
        Else
            Me.Text = "Коррекция ПД другого банка"
            BtnAdd.Text = "Записать"

            Call FillFields()
        End If
    End Sub

    ''' <summary>
    ''' Copies one stored row into the controls. A null column empties its text box, clears its
    ''' combo selection or unchecks its box. Combo values are matched against item texts, and a
    ''' value with no match returns -1, which also clears the selection.
    ''' </summary>
    Private Sub FillFields()
        Dim Adapter As SqlDataAdapter
        Dim Ds As New DataSet
        Dim strQuery As String

        Try
            ' The ids are written into the command text as plain numbers from ToString, with no
            ' quoting.
            strQuery = "EXECUTE U_SPR_CONFIRM_VBK_SELECT_BY_ID" & _
                       "  @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                       ", @PS_ID       = " & PS_ID_Saved.ToString & _
                       ", @PD_VBK_ID   = " & ID_Saved.ToString

            Adapter = New SqlDataAdapter(strQuery, gConString)

            Ds.Clear()
            Adapter.Fill(Ds)

            ' Only the first row is used. An empty result means the record no longer exists, so
            ' the form shows a message and closes.
            If Ds.Tables(0).Rows.Count > 0 Then
                'Загружаем поля объекта в поля формы

                If IsDBNull(Ds.Tables(0).Rows(0).Item("NPP_VBK")) Then
                    Me.tbNPP.Text = ""
                Else
                    Me.tbNPP.Text = Trim(Ds.Tables(0).Rows(0).Item("NPP_VBK"))
                End If

                ' A stored "0" selects 117-I and any other non-null value selects 138-I. A null
                ' value keeps the default set in Load.
                If Not IsDBNull(Ds.Tables(0).Rows(0).Item("PRIZ_138")) Then
                    If Ds.Tables(0).Rows(0).Item("PRIZ_138").ToString = "0" Then
                        RadioBtn_117I.Checked = True
                    Else
                        RadioBtn_138I.Checked = True
                    End If
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("N_GTD")) Then
                    Me.tbN_GTD.Text = ""
                Else
                    Me.tbN_GTD.Text = Trim(Ds.Tables(0).Rows(0).Item("N_GTD"))
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("D_DOC")) Then
                    Me.tbD_DOC.Text = ""
                Else
                    Me.tbD_DOC.Text = Format(Ds.Tables(0).Rows(0).Item("D_DOC"), "dd.MM.yyyy")
                End If

                ' Documents dated on or after the fixed cutoff must use 138-I. Both radio buttons
                ' are locked so the user cannot switch back. The same helper formats both sides so
                ' they compare as equal formats.
                If Common.FormatDateForEqual(Me.tbD_DOC.Text.Trim) >= Common.FormatDateForEqual("01.10.2012") Then
                    Me.RadioBtn_138I.Checked = True
                    Me.RadioBtn_117I.Checked = False

                    RadioBtn_117I.Enabled = False
                    RadioBtn_138I.Enabled = False


                End If

                Call Me.FillCmbKODD()

                ' This is read before the null check. DBNull.ToString gives an empty string, so a
                ' null KODD yields "" and fails every direction code test below.
                Dim strKODD As String = Trim(Ds.Tables(0).Rows(0).Item("KODD").ToString)
                If IsDBNull(Ds.Tables(0).Rows(0).Item("KODD")) Then
                    Me.cmbKODD.SelectedIndex = -1
                Else
                    Me.cmbKODD.SelectedIndex = Me.cmbKODD.FindStringExact(Trim(Ds.Tables(0).Rows(0).Item("KODD")))
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("DIRECTION")) Then
                    Me.cmbDIRECTION.SelectedIndex = -1
                ElseIf strKODD = "01" Or strKODD = "02" Or strKODD = "04" Or strKODD = "14" Then
                    Me.cmbDIRECTION.SelectedIndex = Me.cmbDIRECTION.FindString(Trim(Ds.Tables(0).Rows(0).Item("DIRECTION")))
                Else
                    Me.cmbDIRECTION.SelectedIndex = -1
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("VALP")) Then
                    Me.cmbVALP.SelectedIndex = -1
                Else
                    Me.cmbVALP.SelectedIndex = Me.cmbVALP.FindStringExact(Trim(Ds.Tables(0).Rows(0).Item("VALP")))
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("SUMP")) Then
                    Me.tbSUMP.Text = ""
                Else
                    Me.tbSUMP.Text = Trim(Ds.Tables(0).Rows(0).Item("SUMP"))
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("VALK")) Then
                    Me.cmbVALK.SelectedIndex = -1
                Else
                    Me.cmbVALK.SelectedIndex = Me.cmbVALK.FindStringExact(Trim(Ds.Tables(0).Rows(0).Item("VALK")))
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("SUMK")) Then
                    Me.tbSUMK.Text = ""
                Else
                    Me.tbSUMK.Text = Trim(Ds.Tables(0).Rows(0).Item("SUMK"))
                End If

                ' Any non-null value checks the box. This mirrors Add, which writes '*' when
                ' checked and NULL otherwise.
                If IsDBNull(Ds.Tables(0).Rows(0).Item("KOR")) Then
                    Me.chkKOR.Checked = False
                Else
                    Me.chkKOR.Checked = True
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("PR_NOT_CALC")) Then
                    Me.chkPR_NOT_CALC.Checked = False
                Else
                    Me.chkPR_NOT_CALC.Checked = True
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("PRIZ_POST")) Then
                    Me.CmbPRIZ_POST.SelectedIndex = -1
                Else
                    ' The column holds the code digit. For example, "2" selects the item beginning
                    ' "2 - предоставление резидентом…".
                    Me.CmbPRIZ_POST.SelectedIndex = Me.CmbPRIZ_POST.FindString(Trim(Ds.Tables(0).Rows(0).Item("PRIZ_POST")))
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("D_OZHID")) Then
                    Me.tbD_OZHID.Text = ""
                Else
                    Me.tbD_OZHID.Text = Format(Ds.Tables(0).Rows(0).Item("D_OZHID"), "dd.MM.yyyy")
                    ' The expected-date box is enabled only when a value is stored. Nothing here
                    ' disables it again.
                    Me.tbD_OZHID.Enabled = True
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("KODS")) Then
                    Me.cmbKODS.SelectedIndex = -1
                Else
                    Me.cmbKODS.SelectedIndex = Me.cmbKODS.FindStringExact(Trim(Ds.Tables(0).Rows(0).Item("KODS")))
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("PRIM_VBK")) Then
                    Me.tbPRIM.Text = ""
                Else
                    Me.tbPRIM.Text = Ds.Tables(0).Rows(0).Item("PRIM_VBK").ToString.Trim
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("REGNB")) Then
                    Me.tbREGNB1.Text = ""
                    Me.tbREGNB2.Text = ""
                Else
                    ' The value is split as characters 0–3 and 5–8, which skips the separator at
                    ' index 4. This mirrors Add, which joins the two halves with "/". For example,
                    ' "1234/0001" gives "1234" and "0001". A value shorter than nine characters
                    ' throws, and the Catch block reports it, leaving the later fields unfilled.
                    Me.tbREGNB1.Text = Trim(Ds.Tables(0).Rows(0).Item("REGNB")).ToString.Substring(0, 4)
                    Me.tbREGNB2.Text = Trim(Ds.Tables(0).Rows(0).Item("REGNB")).ToString.Substring(5, 4)
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("REGNB_KOR")) Then
                    Me.tbREGNB_KOR1.Text = ""
                    Me.tbREGNB_KOR2.Text = ""
                Else
                    Me.tbREGNB_KOR1.Text = Trim(Ds.Tables(0).Rows(0).Item("REGNB_KOR")).ToString.Substring(0, 4)
                    Me.tbREGNB_KOR2.Text = Trim(Ds.Tables(0).Rows(0).Item("REGNB_KOR")).ToString.Substring(5, 4)
                End If

                If IsDBNull(Ds.Tables(0).Rows(0).Item("KODD_XML")) Then
                    Me.tbKODD_XML.Text = ""
                Else
                    Me.tbKODD_XML.Text = Trim(Ds.Tables(0).Rows(0).Item("KODD_XML"))
                End If

                ' "1" checks the box and any other non-null value unchecks it. A null value leaves
                ' the box as it was.
                If Not IsDBNull(Ds.Tables(0).Rows(0).Item("PRIZ_USE_CALC_FOR_DOG")) Then
                    If Ds.Tables(0).Rows(0).Item("PRIZ_USE_CALC_FOR_DOG").ToString = "1" Then
                        Me.chkPRIZ_USE_CALC_FOR_DOG.Checked = True
                    Else
                        Me.chkPRIZ_USE_CALC_FOR_DOG.Checked = False
                    End If
                End If

            Else
                Common.MsgError("ПД другого банка не найден. Обновите список ПД в других банках.", Me.Text)
                Me.Close()
            End If
        Catch ex As Exception
            ' The form stays open after an error, with only the fields filled before the failure.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_VBK_SELECT_BY_ID: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' Fill opens a closed connection itself, so closing here leaves the shared connection
            ' closed whether the load succeeded or failed.
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The same button saves in both modes, so its caption was set in Load to match Priz_ADD.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        If Priz_ADD Then
            Call Add()
        Else
            Call Edit()
        End If
    End Sub

    Private Sub Add()

        Dim Adapter As SqlDataAdapter
        Dim Ds As New DataSet

        ' Nothing is sent to the database unless Check returns True.
        If Check() = False Then
            Exit Sub
        End If

        'Вставляем строку с новыми данными в таблицу SPR_CONFIRM_VBK

        Dim RC As Integer
        Dim DIRECTION As String = ""
        Dim PRIZ_POST As String = ""
        ' These values already hold their SQL quotes, so they are placed in the command text as
        ' they are. The word NULL is used without quotes.
        Dim PRIZ_138 As String = "'0'"
        Dim REGNB As String = ""
        Dim REGNB_KOR As String = ""
        Dim PRIZ_USE_CALC_FOR_DOG As String = "'0'"

        If Me.RadioBtn_138I.Checked = True Then
            PRIZ_138 = "'1'"
        Else
            PRIZ_138 = "'0'"
        End If

        If (Me.cmbDIRECTION.Text.Trim.Length = 0) Then
            DIRECTION = "NULL"
        Else
            ' Only the first character of the chosen text is sent. For example, an item beginning
            ' "1 – …" sends '1'. Any quote in it is doubled so the literal stays closed.
            DIRECTION = "'" & Me.cmbDIRECTION.Text.Trim.Substring(0, 1).Replace("'", "''") & "'"
        End If

        If (Me.CmbPRIZ_POST.Text.Trim.Length = 0) Then
            PRIZ_POST = "NULL"
        Else
            PRIZ_POST = "'" & Me.CmbPRIZ_POST.Text.Trim.Substring(0, 1).Replace("'", "''") & "'"
        End If

        ' Both halves must be filled, otherwise NULL is sent. The halves are joined with "/" to
        ' form the layout that FillFields later splits at positions 0–3 and 5–8.
        If Me.tbREGNB1.Text.Length > 0 And Me.tbREGNB2.Text.Length > 0 Then
            REGNB = "'" & Me.tbREGNB1.Text.Replace("'", "''") & "/" & Me.tbREGNB2.Text.Replace("'", "''") & "'"
        Else
            REGNB = "NULL"
        End If

        If Me.tbREGNB_KOR1.Text.Length > 0 And Me.tbREGNB_KOR2.Text.Length > 0 Then
            REGNB_KOR = "'" & Me.tbREGNB_KOR1.Text.Replace("'", "''") & "/" & Me.tbREGNB_KOR2.Text.Replace("'", "''") & "'"
        Else
            REGNB_KOR = "NULL"
        End If

        If Me.chkPRIZ_USE_CALC_FOR_DOG.Checked Then
            PRIZ_USE_CALC_FOR_DOG = "'1'"
        Else
            PRIZ_USE_CALC_FOR_DOG = "'0'"
        End If

        Try

            ' Text and combo values are quoted with doubled quotes or passed through
            ' Common.CheckQuotes, and an empty input becomes NULL. Dates and sums go through the
            ' Common formatting helpers. NPP goes through Val and CLng, so "12abc" is sent as 12.
            ' PD_VBK_ID and RC are passed as 0, and the procedure's result row supplies the real
            ' values read below.
            Adapter = New SqlDataAdapter("EXECUTE U_SPR_CONFIRM_VBK_INSERT @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & _
                                         ",  @PS_ID        = " & PS_ID_Saved.ToString & _
                                         ",  @PRIZ_USE_CALC_FOR_DOG     = " & PRIZ_USE_CALC_FOR_DOG & _
                                         " ,  @PR_NOT_CALC  = " & IIf(Me.chkPR_NOT_CALC.Checked, "'*'", "NULL").ToString & _
                                         ", @KODD         = '" & Me.cmbKODD.Text.Trim.Replace("'", "''") & _
                                         "', @KODD_XML     = " & IIf(Me.tbKODD_XML.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbKODD_XML.Text.Trim) & "'") & _
                                         ",  @DIRECTION    = " & DIRECTION.Trim & _
                                         ",  @D_DOC        = " & Common.FormatDateForSQL(Me.tbD_DOC.Text.Trim) & _
                                         ", @N_GTD        = " & IIf(Me.tbN_GTD.Text.Trim.Length = 0, "NULL", "'" & Trim(Me.tbN_GTD.Text).Replace("'", "''") & "'").ToString & _
                                         ", @VALP         = " & IIf(Me.cmbVALP.Text.Trim.Length = 0, "NULL", "'" & Me.cmbVALP.Text.Trim.Replace("'", "''") & "'") & _
                                         ",  @SUMP         = " & Common.FormatSumForSQL(Me.tbSUMP.Text.Trim) & _
                                         ", @VALK         = " & IIf(Me.cmbVALK.Text.Trim.Length = 0, "NULL", "'" & Me.cmbVALK.Text.Trim.Replace("'", "''") & "'") & _
                                         ",  @SUMK         = " & Common.FormatSumForSQL(Me.tbSUMK.Text.Trim) & _
                                         ", @KOR          = " & IIf(Me.chkKOR.Checked = False, "NULL", "'*'").ToString & _
                                         ", @PRIZ_138     = " & PRIZ_138 & _
                                         " ,  @PRIZ_POST    = " & PRIZ_POST & _
                                         " ,  @D_OZHID      = " & IIf(Me.tbD_OZHID.Text.Trim.Length = 0, "NULL", Common.FormatDateForSQL(Me.tbD_OZHID.Text.Trim)) & _
                                         ",  @KODS         = " & IIf(Me.cmbKODS.Text.Trim.Length = 0, "NULL", "'" & Trim(Me.cmbKODS.Text).Replace("'", "''") & "'").ToString & _
                                         ",  @PRIM_VBK     = " & IIf(Me.tbPRIM.Text.Trim.Length = 0, "NULL", "'" & Common.CheckQuotes(Me.tbPRIM.Text.Trim) & "'") & _
                                         ",  @REGNB        = " & REGNB & _
                                         ",  @REGNB_KOR    = " & REGNB_KOR & _
                                         ",  @NPP_VBK      = " & IIf(Me.tbNPP.Text.Trim.Length = 0, "NULL", CLng(Val(Me.tbNPP.Text.Trim)).ToString) & _
                                         ",  @USER_ID	    = '" & gAppUserName.ToString.Replace("'", "''") & _
                                         "', @PD_VBK_ID    = 0" & _
                                         ",  @RC           = 0", gConString)

            Adapter.Fill(Ds)
            ' Only the first row of the first table is read. If the procedure returns no rows, the
            ' indexing throws and the Catch block reports it.
            RC = Ds.Tables(0).Rows(0).Item("RC")

            ' Each known code shows its own message and moves focus to the control that most
            ' likely needs correcting, so the user can fix it and press the button again.
            Select Case RC
                Case 0
                    MsgBox("ПД другого банка добавлен в базу данных.", 64, Me.Text)
                    ' The new id is kept in gLastAddedID and Priz_Save_Ok is set to record a
                    ' successful save. Clear_Window then prepares the form for another entry
                    ' without closing it.
                    gLastAddedID.PD_VBK_ID = Ds.Tables(0).Rows(0).Item("PD_VBK_ID")
                    Priz_Save_Ok = True
                    Call Clear_Window()
                Case 10
                    Common.MsgError("Ошибка при добавлении ПД другого банка.", Me.Text)
                Case 20
                    Common.MsgError("Ошибка при вычислении идентификатора ПД другого банка.", Me.Text)
                Case 30
                    Common.MsgError("Отсутствует сумма в валюте цены контракта.", Me.Text)
                    Me.tbSUMK.Focus()
                Case 40
                    Common.MsgError("Код валюты документа отсутствует в справочнике.", Me.Text)
                    Me.cmbVALP.Focus()
                Case 41
                    Common.MsgError("Код валюты цены контракта отсутствует в справочнике.", Me.Text)
                    Me.cmbVALK.Focus()
                Case 42
                    Common.MsgError("Код страны грузоотправителя (грузополучателя) отсутствует в справочнике.", Me.Text)
                    Me.cmbKODS.Focus()
                Case 47
                    Common.MsgError("Код валюты цены контракта не соответсвует коду валюты, указанному в контракте.", Me.Text)
                    Me.cmbVALK.Focus()
                Case 56
                    Common.MsgError("ПС отсутствует в БД.", Me.Text)
                    Me.tbN_PS.Focus()
                Case 60
                    Common.MsgError("Код вида документа отсутствует в справочнике.", Me.Text)
                    Me.cmbKODD.Focus()
                Case 61
                    Common.MsgError("Не определён признак Идентификации ПД (по 258-П или по 138-И).", Me.Text)
                    Me.RadioBtn_138I.Focus()
                Case 65
                    Common.MsgError("Код вида ПД не входит в перечень кодов, действующих на дату ПД.", Me.Text)
                    Me.cmbKODD.Focus()
                Case 66
                    Common.MsgError("ПД идентифицирован по 258-П, но дата ПД больше либо равна дате вступления в силу 138-И.", Me.Text)
                    Me.tbD_DOC.Focus()
                Case 67
                    Common.MsgError("Не указан Номер ПД, идентифицированного по 138-И (при отсутствии номера указывается БН).", Me.Text)
                    Me.tbN_GTD.Focus()
                Case 69
                    Common.MsgError("Не указан ожидаемый срок для ПД с признаком поставки 2.", Me.Text)
                    Me.tbD_OZHID.Focus()
                Case 100
                    Common.MsgError("Ошибка при регистрации события.", Me.Text)
                ' An unknown code is shown with its number under a programmer-facing caption, so
                ' new return codes from the procedure surface instead of passing silently.
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_SPR_CONFIRM_VBK_INSERT: " & RC.ToString, "Сообщение для программиста")
            End Select

            ' After a successful insert and Clear_Window, focus goes to the document number box to
            ' start the next entry.
            If RC = 0 Then Me.tbN_GTD.Focus()

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_VBK_INSERT: " & vbCrLf & ex.Message.ToString, Me.Text)
        Finally
            ' The connection is closed on both success and error, matching the rule used in
            ' FillFields.
            gConString.Close()
        End Try

    End Sub


End Class
End Namespace
