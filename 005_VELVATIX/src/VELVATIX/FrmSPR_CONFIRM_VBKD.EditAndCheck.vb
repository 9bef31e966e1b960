Imports System.Data.SqlClient
Imports VELVATIX.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Namespace VELVATIX
Partial Public Class FrmSPR_CONFIRM_VBKD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the edited supporting document through U_SPR_CONFIRM_VBK_UPDATE. Check runs first. The
    ''' call is then built as one EXECUTE string, and the procedure's RC result selects a message
    ''' and the field to focus. Priz_Save_Ok is set only when RC is 0, and the form stays open on
    ''' every path.
    ''' </summary>
    Private Sub Edit()
        Dim myAdapter As SqlDataAdapter
        Dim MyReturnCode As Integer
        Dim MyDataset As New DataSet
        Dim priz_resident, direc, priz_post, reg_nb, reg_nb_kor As String

        ' Nothing reaches the database unless every client-side rule in Check passes. Check has
        ' already shown its message and set focus.
        If Check() = False Then
            Return
        End If

        ' These variables hold finished SQL literal text, either a quoted value or the word NULL.
        ' They are pasted into the EXECUTE string as they stand.
        priz_resident = "'0'"
        direc = ""
        priz_post = ""
        reg_nb = ""
        reg_nb_kor = ""
        Dim Priz_USE_CALC_FOR_DOG As String = "'0'"

        ' The 138-И radio button is sent as @PRIZ_138 '1', and the other mode as '0'. Procedure
        ' code 61 reports when neither mode can be identified.
        If Me.RadioBtn_138I.Checked = True Then
            priz_resident = "'1'"
        Else
            priz_resident = "'0'"
        End If

        If Me.cmbDIRECTION.Text.Trim.Length = 0 Then
            direc = "NULL"
        Else
            ' Only the first character of the chosen direction entry is sent. For example, "2 -
            ' ВЫВОЗ ТОВАРОВ С ТАМОЖ.ТЕРРИТОРИИ РФ" becomes '2'. A blank direction is sent as NULL.
            direc = "'" & CheckQuotes(Me.cmbDIRECTION.Text.Trim.Substring(0, 1)) & "'"
        End If

        If Me.CmbPRIZ_POST.Text.Trim.Length = 0 Then
            priz_post = "NULL"
        Else
            ' Same first-character rule for the posting flag, so an entry starting with 2 is sent
            ' as '2'.
            priz_post = "'" & CheckQuotes(Me.CmbPRIZ_POST.Text.Trim.Substring(0, 1)) & "'"
        End If

        ' Both halves must be non-empty, or NULL is sent. For example, "1234" and "0005" become
        ' '1234/0005'. Check has already required both halves to be four digits.
        If Me.tbREGNB1.Text.Length > 0 And Me.tbREGNB2.Text.Length > 0 Then
            reg_nb = "'" & CheckQuotes(Me.tbREGNB1.Text & "/" & Me.tbREGNB2.Text) & "'"
        Else
            reg_nb = "NULL"
        End If

        ' The correction number is optional. Check lets both halves be empty, and that case
        ' reaches this Else and sends NULL.
        If Me.tbREGNB_KOR1.Text.Length > 0 And Me.tbREGNB_KOR2.Text.Length > 0 Then
            reg_nb_kor = "'" & CheckQuotes(Me.tbREGNB_KOR1.Text & "/" & Me.tbREGNB_KOR2.Text) & "'"
        Else
            reg_nb_kor = "NULL"
        End If

        If Me.chkPRIZ_USE_CALC_FOR_DOG.Checked = True Then
            Priz_USE_CALC_FOR_DOG = "'1'"
        Else
            Priz_USE_CALC_FOR_DOG = "'0'"
        End If

        Try
            ' Blank optional text fields become NULL, and ticked checkboxes become '*' (unticked
            ' become NULL). Dates and sums go through FormatDateForSQL and FormatSumForSQL. @RC is
            ' passed as 0, and the real code comes back as a column of the result row.
            myAdapter = New SqlClient.SqlDataAdapter(
                    "EXECUTE U_SPR_CONFIRM_VBK_UPDATE @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString() & _
                                                    ",  @PS_ID        = " & PS_ID_Saved.ToString() & _
                                                    ",  @PD_VBK_ID    = " & ID_Saved.ToString() & _
                                                    ",  @PRIZ_USE_CALC_FOR_DOG     = " & Priz_USE_CALC_FOR_DOG & _
                                                    " ,  @PR_NOT_CALC  = " & IIf(Me.chkPR_NOT_CALC.Checked = False, "NULL", "'*'").ToString & _
                                                    ", @KODD         = '" & CheckQuotes(Me.cmbKODD.Text.Trim()) & "'" & _
                                                    ", @KODD_XML     = " & IIf(Me.tbKODD_XML.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Me.tbKODD_XML.Text.Trim) & "'") & _
                                                    ",  @DIRECTION    = " & direc.Trim & _
                                                    ",  @D_DOC        = " & FormatDateForSQL(Me.tbD_DOC.Text.Trim) & _
                                                    ", @N_GTD        = " & IIf(Me.tbN_GTD.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim(Me.tbN_GTD.Text)) & "'").ToString & _
                                                    ", @VALP         = " & IIf(Me.cmbVALP.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Me.cmbVALP.Text.Trim) & "'") & _
                                                    ",  @SUMP         = " & FormatSumForSQL(Me.tbSUMP.Text.Trim) & _
                                                    ", @VALK         = " & IIf(Me.cmbVALK.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Me.cmbVALK.Text.Trim) & "'") & _
                                                    ",  @SUMK         = " & FormatSumForSQL(Me.tbSUMK.Text.Trim) & _
                                                    ", @KOR          = " & IIf(Me.chkKOR.Checked = False, "NULL", "'*'").ToString & _
                                                    ", @PRIZ_138     = " & priz_resident & _
                                                    " ,  @PRIZ_POST    = " & priz_post & _
                                                    " ,  @D_OZHID      = " & IIf(Me.tbD_OZHID.Text.Trim.Length = 0, "NULL", FormatDateForSQL(Me.tbD_OZHID.Text.Trim)) & _
                                                    ",  @KODS         = " & IIf(Me.cmbKODS.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Trim(Me.cmbKODS.Text)) & "'").ToString & _
                                                    ",  @PRIM_VBK     = " & IIf(Me.tbPRIM.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Me.tbPRIM.Text.Trim) & "'") & _
                                                    ",  @REGNB        = " & reg_nb & _
                                                    ",  @REGNB_KOR    = " & reg_nb_kor & _
                                                    ",  @NPP_VBK      = " & IIf(Me.tbNPP.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Me.tbNPP.Text.Trim) & "'") & _
                                                    ",  @USER_ID" & vbTab & "    = '" & CheckQuotes(gAppUserName.ToString) & "', @RC           = 0", gConString)
            ' Fill runs the procedure. A missing table or row makes the next line throw, and that
            ' lands in the Catch below with the exception text.
            myAdapter.Fill(MyDataset)
            MyReturnCode = MyDataset.Tables(0).Rows(0).Item("RC")
            ' Each known error code shows its message and returns focus to the field it concerns.
            ' Codes 10 and 100 move no focus.
            Select Case MyReturnCode
                Case 10
                    MsgError("Ошибка при коррекции ПД другого банка.", Me.Text)
                    Exit Sub
                Case 30
                    MsgError("Отсутствует сумма в валюте цены контракта.", Me.Text)
                    Me.tbSUMK.Focus()
                    Exit Sub
                Case 40
                    MsgError("Код валюты документа отсутствует в справочнике.", Me.Text)
                    Me.cmbVALP.Focus()
                    Exit Sub
                Case 41
                    MsgError("Код валюты цены контракта отсутствует в справочнике.", Me.Text)
                    Me.cmbVALK.Focus()
                    Exit Sub
                Case 42
                    MsgError("Код страны грузоотправителя (грузополучателя) отсутствует в справочнике.", Me.Text)
                    Me.cmbKODS.Focus()
                    Exit Sub
                Case 47
                    MsgError("Код валюты цены контракта не соответсвует коду валюты, указанному в контракте.", Me.Text)
                    Me.cmbVALK.Focus()
                    Exit Sub
                Case 56
                    MsgError("ПС отсутствует в БД.", Me.Text)
                    Me.tbN_PS.Focus()
                    Exit Sub

                Case 60
                    MsgError("Код вида документа отсутствует в справочнике.", Me.Text)
                    Me.cmbKODD.Focus()
                    Exit Sub

                Case 61
                    MsgError("Не определён признак Идентификации ПД (по 258-П или по 138-И).", Me.Text)
                    Me.RadioBtn_138I.Focus()
                    Exit Sub

                Case 65
                    MsgError("Код вида ПД не входит в перечень кодов, действующих на дату ПД.", Me.Text)
                    Me.cmbKODD.Focus()
                    Exit Sub

                Case 66
                    MsgError("ПД идентифицирован по 258-П, но дата ПД больше либо равна дате вступления в силу 138-И.", Me.Text)
                    Me.tbD_DOC.Focus()
                    Exit Sub

                Case 67
                    MsgError("Не указан Номер ПД, идентифицированного по 138-И (при отсутствии номера указывается БН).", Me.Text)
                    Me.tbN_GTD.Focus()
                    Exit Sub

                Case 69
                    MsgError("Не указан ожидаемый срок для ПД с признаком поставки 2.", Me.Text)
                    Me.tbD_OZHID.Focus()
                    Exit Sub
                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub
                ' Only this branch marks the save as done. Callers that read Priz_Save_Ok see
                ' False after any error code or exception.
                Case 0
                    MsgBox("Изменения внесены в базу данных.", 64, Me.Text)
                    Priz_Save_Ok = True
                ' An unlisted code is reported under a separate title, and Priz_Save_Ok is not
                ' set.
                Case Else
                    MsgError("Необработанный код возврата процедуры U_SPR_CONFIRM_VBK_UPDATE: " & MyReturnCode.ToString, "Сообщение для программиста")
            End Select
        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_VBK_UPDATE: " & vbCrLf & ex.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Finally also runs after every Exit Sub above, so gConString.Close is called on
            ' success, error codes and exceptions alike.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Validates the form in a fixed order and stops at the first failure, which shows its message
    ''' and focuses that field. It returns True only if execution reaches the last line.
    ''' </summary>
    Private Function Check() As Boolean
        Dim block1, block2 As Integer
        Dim block_kor1, block_kor2 As Integer

        ' False is the default result, so each Exit Function below returns False even where Check
        ' is not set again.
        Check = False

        ' An empty date stops here, before FormatDateForEqual is given an empty string in the
        ' comparisons below.
        If Me.tbD_DOC.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Некорректное значение даты.", 48, Me.Text)
            Me.tbD_DOC.Focus()
            Exit Function
        End If
        ' Today's date is formatted as dd.MM.yyyy so both sides pass through FormatDateForEqual in
        ' the same form and are compared like for like.
        If FormatDateForEqual(Me.tbD_DOC.Text.Trim) > FormatDateForEqual(Format(Date.Now, "dd.MM.yyyy")) Then
            Beep()
            MsgBox("Дата документа больше текущей даты.", 48, Me.Text)
            Me.tbD_DOC.Focus()
            Exit Function
        End If

        ' In 258-П mode the document date must fall before the 138-И start date. This matches
        ' procedure code 66, but here the check happens without a database call.
        If Me.RadioBtn_117I.Checked = True And FormatDateForEqual(Me.tbD_DOC.Text.Trim) >= FormatDateForEqual("01.10.2012") Then
            Beep()
            MsgBox("Если ПД идентифицирован по 258-П, то дата ПД должна быть меньше 01.10.2012 - даты вступления в силу 138-И.", 48, Me.Text)
            Me.tbD_DOC.Focus()
            Exit Function
        End If

        If Me.RadioBtn_138I.Checked = True And Me.tbN_GTD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не указан номер ПД. При отсутствии номера указывается БН.", 48, Me.Text)
            Me.tbN_GTD.Focus()
            Exit Function
        End If

        ' A document code is required in both modes. The checks that follow depend on its value.
        If Me.cmbKODD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код вида подтверждающего документа.", 48, Me.Text)
            Me.cmbKODD.Focus()
            Exit Function
        End If

        If Me.RadioBtn_138I.Checked = True And Me.tbN_GTD.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не указан номер ПД. При отсутствии номера указывается БН.", 48, Me.Text)
            Me.tbN_GTD.Focus()
            Exit Function
        End If

        '-- сделал, после совещания от 28.03.2013 (перенес после отладки)
        If Not (Me.RadioBtn_138I.Checked = False And _
                (Mid(Me.tbN_PS.Text, 20, 1) = "5" Or Mid(Me.tbN_PS.Text, 20, 1) = "6")) Then

            ' This check and the ones down to the country code run only outside the fixed-list
            ' mode (20th passport character 5 or 6 without 138-И). In that mode FillCmbKODD clears
            ' and locks these fields. Mid counts from 1, so position 20 is the character
            ' FillCmbKODD reads with Substring(19, 1).
            If Me.cmbKODD.Text.Trim = "01" Or Me.cmbKODD.Text.Trim = "02" Or Me.cmbKODD.Text.Trim = "04" Or Me.cmbKODD.Text.Trim = "14" Then
                ' Direction is required only while its list is enabled.
                ' cmbKODD_SelectedIndexChanged enables it just for codes with direction choices.
                If Me.cmbDIRECTION.Text.Trim.Length = 0 And Me.cmbDIRECTION.Enabled = True Then
                    Beep()
                    MsgBox("Отсутствует детализация кода вида подтверждающего документа.", 48, Me.Text)
                    Me.cmbDIRECTION.Focus()
                    Exit Function
                End If
            End If

            If Me.cmbVALP.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутсвует код валюты подтверждающего документа.", 48, Me.Text)
                Me.cmbVALP.Focus()
                Exit Function
            End If

            If Me.cmbNameVALP.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Код валюты подтверждающего документа отсутствует в справочнике.", 48, Me.Text)
                Me.cmbVALP.Focus()
                Exit Function
            End If

            If Me.tbSUMP.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Отсутствует сумма подтверждающего документа.", 48, Me.Text)
                Me.tbSUMP.Focus()
                Exit Function
            Else
                Try
                    ' CDbl throws on text it cannot read, and the Catch reports that the same way
                    ' as a zero or negative sum. For example, "0" and "-5" are both rejected.
                    If CDbl(tbSUMP.Text) <= 0 Then
                        Beep()
                        MsgBox("Некорректное значение суммы подтверждающего документа.", 48, Me.Text)
                        Me.tbSUMP.Focus()
                        Exit Function
                    End If
                Catch ex As Exception
                    Beep()
                    MsgBox("Некорректное значение суммы подтверждающего документа.", 48, Me.Text)
                    Me.tbSUMP.Focus()
                    Exit Function
                End Try
            End If

            ' Codes with the _3 or _4 suffix need a posting flag. These are the same codes for
            ' which cmbKODD_SelectedIndexChanged enables CmbPRIZ_POST.
            Select Case Me.cmbKODD.Text.Trim
                Case "01_3", "01_4", "02_3", "02_4", "03_3", "03_4", "04_3", "04_4"
                    If Me.CmbPRIZ_POST.Text.Trim.Length = 0 Then
                        Beep()
                        MsgBox("Отсутствует Признак поставки.", 48, Me.Text)
                        Me.CmbPRIZ_POST.Focus()
                        Exit Function
                    End If
            End Select

            Select Case Me.cmbKODD.Text.Trim
                Case "01_3", "02_3", "03_3", "04_3"
                    ' Every _3 code listed here was also in the previous Select, so the posting
                    ' flag is already non-empty and Substring(0, 1) has a character to read. For
                    ' example, 02_3 with a flag starting with 2 and no expected date stops here.
                    If Me.tbD_OZHID.Text.Trim.Length = 0 And Me.CmbPRIZ_POST.Text.Trim.Substring(0, 1) = "2" Then
                        Beep()
                        MsgBox("Отсутствует Ожидаемый срок получения от нерезидента денежных средств.", 48, Me.Text)
                        Me.tbD_OZHID.Focus()
                        Exit Function
                    End If
            End Select

            If Me.tbD_OZHID.Text.Trim.Length > 0 And Me.tbD_DOC.Text.Trim.Length > 0 Then
                ' The expected date may equal the document date but not precede it.
                If FormatDateForEqual(Me.tbD_OZHID.Text.Trim) < FormatDateForEqual(Me.tbD_DOC.Text.Trim) Then
                    Beep()
                    MsgBox("Ожидаемый срок раньше Даты документа.", 48, Me.Text)
                    Me.tbD_OZHID.Focus()
                    Exit Function
                End If
            End If

            Select Case Me.cmbKODD.Text.Trim
                Case "02_3", "02_4"
                    ' Codes 02_3 and 02_4 are the only ones for which the country fields are
                    ' enabled, and they require a country code.
                    If Me.cmbKODS.Text.Trim.Length = 0 Then
                        Beep()
                        MsgBox("Отсутствует Код страны грузоотправителя (грузополучателя).", 48, Me.Text)
                        Me.cmbKODS.Focus()
                        Exit Function

                    End If
            End Select
        End If

        ' The contract currency and sum checks apply in both modes, including the fixed-list mode.
        If Me.cmbVALK.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует код валюты цены контракта.", 48, Me.Text)
            Me.cmbVALK.Focus()
            Exit Function
        End If

        ' An empty name means the typed code matched no list entry. The Validated handlers clear
        ' the name in that case.
        If Len(Trim(Me.cmbNameVALK.Text)) = 0 Then
            Beep()
            MsgBox("Код валюты документа отсутствует в справочнике.", 48, Me.Text)
            Me.cmbVALK.Focus()
            Exit Function
        End If

        If Len(Trim(Me.tbSUMK.Text)) = 0 Then
            Beep()
            MsgBox("Отсутствует сумма подтверждающего документа в валюте цены контракта.", 48, Me.Text)
            Me.tbSUMK.Focus()
            Exit Function
        Else
            Try
                ' Same parse rule as for the document sum: unreadable text, zero and negative
                ' values all fail.
                If CDbl(tbSUMK.Text) <= 0 Then
                    Beep()
                    MsgBox("Некорректное значение суммы подтверждающего документа в валюте цены контракта.", 48, Me.Text)
                    Me.tbSUMK.Focus()
                    Exit Function
                End If
            Catch ex As Exception
                Beep()
                MsgBox("Некорректное значение суммы подтверждающего документа в валюте цены контракта.", 48, Me.Text)
                Me.tbSUMK.Focus()
                Exit Function
            End Try
        End If

        ' Length is checked before content, so "123" fails here with the four-character message.
        If Me.tbREGNB1.Text.Length <> 4 Then
            Beep()
            MsgBox("Регистрационный номер Банка должен состоять из четырех символов.", 48, Me.Text)
            Me.tbREGNB1.Focus()
            Check = False
            Exit Function
        End If

        If Me.tbREGNB2.Text.Length <> 4 Then
            Beep()
            MsgBox("Порядковый номер Банка должен состоять из четырех символов.", 48, Me.Text)
            Me.tbREGNB2.Focus()
            Check = False
            Exit Function
        End If

        Try
            ' CInt alone would accept text such as "+123", which has four characters. The Like
            ' "####" test rejects anything that is not four digits and routes it to the same
            ' message.
            block1 = CInt(Me.tbREGNB1.Text)
            If Not Me.tbREGNB1.Text Like "####" Then Throw New FormatException()
        Catch ex As Exception
            Beep()
            MsgBox("Регистрационный номер Банка должен состоять из четырех цифр.", 48, Me.Text)
            Me.tbREGNB1.Focus()
            Check = False
            Exit Function
        End Try

        Try
            block2 = CInt(Me.tbREGNB2.Text)
            If Not Me.tbREGNB2.Text Like "####" Then Throw New FormatException()
        Catch ex As Exception
            Beep()
            MsgBox("Порядковый номер Банка должен состоять из четырех цифр.", 48, Me.Text)
            Me.tbREGNB2.Focus()
            Check = False
            Exit Function
        End Try

        ' The correction number is optional. Once either half has text, both halves must pass the
        ' same length and digit rules as the main number.
        If Me.tbREGNB_KOR1.Text.Length > 0 Or Me.tbREGNB_KOR2.Text.Length > 0 Then
            If Me.tbREGNB_KOR1.Text.Length <> 4 Then
                Beep()
                MsgBox("Регистрационный номер Банка должен состоять из четырех символов.", 48, Me.Text)
                Me.tbREGNB_KOR1.Focus()
                Check = False
                Exit Function
            End If

            If Me.tbREGNB_KOR2.Text.Length <> 4 Then
                Beep()
                MsgBox("Порядковый номер Банка должен состоять из четырех символов.", 48, Me.Text)
                Me.tbREGNB_KOR2.Focus()
                Check = False
                Exit Function
            End If

            Try
                block_kor1 = CInt(Me.tbREGNB_KOR1.Text)
                If Not Me.tbREGNB_KOR1.Text Like "####" Then Throw New FormatException()
            Catch ex As Exception
                Beep()
                MsgBox("Регистрационный номер Банка должен состоять из четырех цифр.", 48, Me.Text)
                Me.tbREGNB_KOR1.Focus()
                Check = False
                Exit Function
            End Try

            Try
                block_kor2 = CInt(Me.tbREGNB_KOR2.Text)
                If Not Me.tbREGNB_KOR2.Text Like "####" Then Throw New FormatException()
            Catch ex As Exception
                Beep()
                MsgBox("Порядковый номер Банка должен состоять из четырех цифр.", 48, Me.Text)
                Me.tbREGNB_KOR2.Focus()
                Check = False
                Exit Function
            End Try
        End If

        ' Reached only when no rule above has exited, so Edit goes on to build the procedure call.
        Check = True

    End Function


    ' Кнопка "Выход"
    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    Private Sub Clear_Window()

        If Priz_Clear_Fields = True Then
        End If
    End Sub

End Class
End Namespace
