Option Strict Off
Option Explicit On

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts one deal passport by building a single EXECUTE U_PS_INSERT statement from the form's
    ''' controls and the saved RESIDENT_ID, DOG_ID and DOG_NPP values. It runs that statement
    ''' through a SqlDataAdapter and reads the RC and PS_ID columns from the first row returned.
    ''' Check() runs first and must return True, or nothing is sent. RC picks the outcome: 0
    ''' refreshes FrmListPS and FrmMain with the new PS_ID and offers to start another entry, each
    ''' listed nonzero code shows a message and sometimes moves focus, and any other code is
    ''' reported as unhandled. Exceptions are shown as a procedure error, and gConString is closed
    ''' on every path that reaches the Try.
    ''' </summary>
    Private Sub AddPS()
        Dim DA_AddPS As SqlDataAdapter
        ' Receives the procedure's result set; only Tables(0).Rows(0) is read, for RC and PS_ID.
        Dim DS_ResaltAddPS As New DataSet
        ' Return code from the procedure: 0 means success, and each handled nonzero value maps to
        ' one message below.
        Dim RC As Integer
        ' Holds the finished SQL literal for @F2_R3_G10, either already quoted or the bare word
        ' NULL.
        Dim str_F2_R3_G10 As String
        Dim str_F2_R61_G2 As String
        ' Holds the whole EXECUTE statement, which becomes the adapter's select command.
        Dim StrQery As String
        Dim UserMsg As String
        ' Compared with MsgBoxResult.Yes after the success prompt.
        Dim UserAnswer As Integer

        ' On False the method returns before the Try, so no SQL is built and the Finally close
        ' never runs.
        If Not Check() Then Return

        ' Blank or whitespace-only text becomes an unquoted NULL, so the procedure receives SQL
        ' NULL rather than a quoted value.
        If cmbF2_R3_G10.Text.Trim.Length = 0 Then
            str_F2_R3_G10 = "NULL"
        Else
            ' Only the first character of the untrimmed combo text is sent, so an item reading "3
            ' ..." yields '3'.
            str_F2_R3_G10 = "'" & CheckQuotes(Mid(cmbF2_R3_G10.Text, 1, 1)) & "'"
        End If

        If cmbF2_R61_G2.Text.Trim.Length = 0 Then
            str_F2_R61_G2 = "NULL"
        Else
            ' Takes the first six characters; Mid returns the whole text when it is shorter, so
            ' "ABC" stays "ABC".
            str_F2_R61_G2 = "'" & CheckQuotes(Mid(cmbF2_R61_G2.Text, 1, 6)) & "'"
        End If

        ' Every text value goes through CheckQuotes and is wrapped in single quotes, blank fields
        ' become NULL, ticked checkboxes become 'X' or '*', and parameters this form never fills
        ' are fixed at NULL. BANK_ID and PARTNER_ID come from the table row at each combo's
        ' SelectedIndex, so combo items must stay in row order; index -1 throws into the Catch.
        ' @N_PS pads tbN_PS to eight characters and joins five boxes with '/': 123, A, B, C, D
        ' gives '123     /A/B/C/D'. @F2_R62_G1 and @F2_R62_G2 are both NULL unless both boxes are
        ' filled.
        Try

            '------------------------------------------------------------------------
            StrQery = "EXECUTE U_PS_INSERT " & _
                "@RESIDENT_ID    = " & RESIDENT_ID_Saved.ToString & _
                ", @DOG_ID         = " & DOG_ID_Saved.ToString & _
                ", @DOG_NPP        = " & DOG_NPP_Saved.ToString & _
                ", @BANK_ID        = " & Trim(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex)("BANK_ID")) & _
                ", @PARTNER_ID     = " & Trim(DS_InPartner.Tables(0).Rows(cmbListInPartner.SelectedIndex)("PARTNER_ID")) & _
                ", @N_PS           = '" & CheckQuotes(tbN_PS.Text.Trim.PadRight(8)) & "/" & CheckQuotes(tbRegN1.Text.Trim) & "/" & CheckQuotes(tbRegN2.Text.Trim) & "/" & CheckQuotes(tbKodContract.Text.Trim) & "/" & CheckQuotes(tbRezerv.Text.Trim) & "'" & _
                ", @D_PS           = " & DirectCast(IIf(tbD_PS.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_PS.Text.Trim)), String).ToString & _
                ", @N_KONTR        = '" & CheckQuotes(Trim(tbN_KONTR.Text)) & "'" & _
                ", @D_KONTR        = " & FormatDateForSQL(tbD_KONTR.Text) & _
                ", @KVALK	         = '" & CheckQuotes(cmbKVALK.Text.Trim) & "'" & _
                ", @SUMK	         = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
                ", @D_END          = " & FormatDateForSQL(tbD_END.Text) & _
                ", @R3_G7          = " & FormatSumForSQL(Trim(tbR3_G7.Text)) & _
                ", @F1_R3_G8       = NULL, @F1_R3_G9       = NULL, @F1_R3_G10      = NULL, @F1_R61_USL     = NULL, @F1_R62_SROK    = NULL, @F1_R63_D_LIST2 = NULL" & _
                ", @F2_R3_G8       = " & FormatSumForSQL(tbF2_R3_G8.Text.Trim) & _
                ", @F2_R3_G9       = " & DirectCast(IIf(Not chkF2_R3_G9.Checked, "NULL", "'X'"), String) & _
                ", @F2_R3_G10      = " & DirectCast(str_F2_R3_G10, String) & _
                ", @N_PS_OLD       = NULL, @N_PS_DR        = " & DirectCast(IIf(tbN_PS_DR.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbN_PS_DR.Text.Trim) & "'"), String) & _
                ", @D_PRED         = " & FormatDateForSQL(tbD_PRED.Text) & _
                ", @D_PS_MOD       = NULL, @N_PS_MOD       = NULL, @D_PRED_PEREOF  = NULL" & _
                ", @D_CLOSE        = " & FormatDateForSQL(tbD_CLOSE.Text) & _
                ", @O_CLOSE        = " & DirectCast(IIf(cmbO_CLOSE.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbO_CLOSE.Text.Trim) & "'"), String) & _
                ", @F2_R61_G1      = " & DirectCast(IIf(tbF2_R61_G1.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbF2_R61_G1.Text.Trim) & "'"), String) & _
                ", @F2_R61_G2      = " & DirectCast(str_F2_R61_G2, String) & _
                ", @F2_R61_G3      = " & DirectCast(IIf(tbF2_R61_G3.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbF2_R61_G3.Text.Trim) & "'"), String) & _
                ", @F2_R61_G4      = " & DirectCast(IIf(tbF2_R61_G4.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbF2_R61_G4.Text.Trim) & "'"), String) & _
                ", @F2_R62_G1      = " & DirectCast(IIf(cmbF2_R62_G1.Text.Trim.Length > 0 And tbF2_R62_G2.Text.Trim.Length > 0, "'" & CheckQuotes(cmbF2_R62_G1.Text.Trim) & "'", "NULL"), String) & _
                ", @F2_R62_G2      = " & DirectCast(IIf(cmbF2_R62_G1.Text.Trim.Length > 0 And tbF2_R62_G2.Text.Trim.Length > 0, FormatSumForSQL(tbF2_R62_G2.Text.Trim), "NULL"), String) & _
                ", @F2_R62_G3_DATE = " & DirectCast(IIf(tbF2_R62_G3_DATE.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbF2_R62_G3_DATE.Text.Trim)), String).ToString & _
                ",  @F2_R63_USL     = NULL, @F2_R64_USL     = NULL, @F2_R65_MFK	 = NULL, @F2_R65_EBRR	 = NULL, @F2_R65_MB  	 = NULL, @F2_R65_DMFO  	 = NULL, @F2_R65_KRED  	 = NULL" & _
                ", @F2_R66_INVEST  = " & DirectCast(IIf(Not chkF2_R66_INVEST.Checked, "NULL", "'X'"), String) & _
                ", @F2_R67_SUM     = " & FormatSumForSQL(tbF2_R67_SUM.Text.Trim) & _
                ", @FIO_UPOLNOMR1  = " & DirectCast(IIf(cmbFIOUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbFIOUpolnomR1.Text.Trim) & "'"), String) & _
                ", @DOL_UPOLNOMR1  = " & DirectCast(IIf(tbDOLUpolnomR1.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbDOLUpolnomR1.Text.Trim) & "'"), String) & _
                ", @D_UPOLNOMR1    = " & FormatDateForSQL(tbDatePodpisiR1.Text) & _
                ", @FIO_UPOLNOMR2  = " & DirectCast(IIf(cmbFIOUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbFIOUpolnomR2.Text.Trim) & "'"), String) & _
                ", @DOL_UPOLNOMR2  = " & DirectCast(IIf(tbDOLUpolnomR2.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbDOLUpolnomR2.Text.Trim) & "'"), String) & _
                ", @D_UPOLNOMR2    = " & FormatDateForSQL(tbDatePodpisiR2.Text) & _
                ", @FIO_UPOLNOMB   = " & DirectCast(IIf(cmbFIOUpolnomB.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbFIOUpolnomB.Text.Trim) & "'"), String) & _
                ", @DOL_UPOLNOMB   =" & DirectCast(IIf(tbDOLUpolnomB.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbDOLUpolnomB.Text.Trim) & "'"), String) & _
                ", @D_UPOLNOMB     = " & FormatDateForSQL(tbDatePodpisiB.Text) & _
                ", @USER_ID	     = '" & CheckQuotes(gAppUserName) & "'" & _
                ", @PRIZ_138       = '1'" & _
                ", @NAMEB_OFORM    = " & DirectCast(IIf(tbNAMEB_OFORM.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbNAMEB_OFORM.Text.Trim) & "'"), String) & _
                ", @TYPE_DOC_PRED  = " & DirectCast(IIf(cmbTYPE_DOC_PRED.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Mid(cmbTYPE_DOC_PRED.Text.Trim, 1, 1)) & "'"), String) & _
                ", @DATE_DOC_PRED  = " & FormatDateForSQL(tbDATE_DOC_PRED.Text) & _
                ", @TYPE_PS_NAPRAV = " & DirectCast(IIf(cmbTYPE_PS_NAPRAV.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(Mid(cmbTYPE_PS_NAPRAV.Text.Trim, 1, 1)) & "'"), String) & _
                ", @DATE_PS_NAPRAV = " & FormatDateForSQL(tbDATE_PS_NAPRAV.Text) & _
                ", @F2_R8_2        = " & DirectCast(IIf(tbF2_R8_2.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbF2_R8_2.Text.Trim) & "'"), String) & _
                ", @F2_R9_1_1      = " & DirectCast(IIf(Not chkF2_R9_1_1.Checked, "NULL", "'*'"), String) & _
                ", @F2_R9_1_2      = " & DirectCast(IIf(Not chkF2_R9_1_2.Checked, "NULL", "'*'"), String) & _
                ", @D_OFORM_PEREVOD    = " & FormatDateForSQL(tbD_OFORM_PEREVOD.Text) & _
                ", @F1_VBK_R7_2_1_PRIZ = NULL, @F1_VBK_R7_2_2_DAYS = NULL, @N_RAZR         = NULL, @D_RAZR         = NULL, @VALK_RAZR      = NULL, @SUMK_RAZR	     = NULL, @D_END_RAZR     = NULL" & _
                ", @PRIM           = " & DirectCast(IIf(tbPRIM.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbPRIM.Text.Trim) & "'"), String) & _
                ", @VID_USLUG      = " & DirectCast(IIf(cmbVID_USLUG.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(cmbVID_USLUG.Text.Trim) & "'"), String) & _
                ", @PRIZ_PROJECT   = " & DirectCast(IIf(Not ChbPriz_Project.Checked, "NULL", "'*'"), String) & _
                ", @PRIZ_NOT_USE   = " & DirectCast(IIf(Not chbPRIZ_NOT_USE.Checked, "NULL", "'*'"), String) & _
                ", @NAMER	        = " & DirectCast(IIf(tbNameR.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbNameR.Text.Trim) & "'"), String) & _
                ", @SUB	        = " & DirectCast(IIf(tbSub.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbSub.Text.Trim) & "'"), String) & _
                ", @REGION        = " & DirectCast(IIf(tbRegion.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbRegion.Text.Trim) & "'"), String) & _
                ", @CITY          = " & DirectCast(IIf(tbCity.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbCity.Text.Trim) & "'"), String) & _
                ", @PUNKT         = " & DirectCast(IIf(tbPunkt.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbPunkt.Text.Trim) & "'"), String) & _
                ", @STREET        = " & DirectCast(IIf(tbStreet.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbStreet.Text.Trim) & "'"), String) & _
                ", @HOUSE         = " & DirectCast(IIf(tbHouse.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbHouse.Text.Trim) & "'"), String) & _
                ", @KORPUS        = " & DirectCast(IIf(tbKorpus.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbKorpus.Text.Trim) & "'"), String) & _
                ", @OFFICE        = " & DirectCast(IIf(tbOffice.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbOffice.Text.Trim) & "'"), String) & _
                ", @OGRN          = " & DirectCast(IIf(tbOGRN.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbOGRN.Text.Trim) & "'"), String) & _
                ", @DGR           = NULL" & _
                ", @INN	        = " & DirectCast(IIf(tbINN.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbINN.Text.Trim) & "'"), String) & _
                ", @KPP           = " & DirectCast(IIf(tbKPP.Text.Trim.Length = 0, "NULL", "'" & CheckQuotes(tbKPP.Text.Trim) & "'"), String) & _
                ", @PS_ID          = 0, @RC             = 0"

            '------------------------------------------------------------------------

            DA_AddPS = New SqlDataAdapter(StrQery, gConString)
            ' The procedure's result set fills Tables(0); the code after this expects at least one
            ' row carrying RC and PS_ID, while the @PS_ID and @RC values of 0 are only inputs.
            DA_AddPS.Fill(DS_ResaltAddPS)

            ' With Option Strict Off the column value converts implicitly to Integer; an empty
            ' result or a DBNull value throws, and the Catch reports it.
            RC = DS_ResaltAddPS.Tables(0).Rows(0)("RC")

            ' Each nonzero case only reports, leaving the form open with its input so the user can
            ' correct it and resend.
            Select Case RC

                ' 9: the credit contract for the saved identifiers was not found.
                Case 9
                    MsgError("Кредитный договор не найден в базе данных.", Me.Text)

                ' 10 and 20 report failures inside the procedure, on the insert itself and on
                ' computing the new identifier.
                Case 10
                    MsgError("Ошибка при добавлении ПС.", Me.Text)

                Case 20
                    MsgError("Ошибка при вычислении идентификатора ПС.", Me.Text)

                ' 30 means the deal passport number is already used.
                Case 30
                    ' For a project, the message adds a hint to make the number unique or to put
                    ' '#' in it, which turns off the duplicate check.
                    If ChbPriz_Project.Checked Then
                        UserMsg = "Для визуального отличия проектов ПС" & vbCrLf & _
                            "укажите в номере ПС уникальную информацию" & vbCrLf & _
                            "(например: 'проект 1')." & vbCrLf & vbCrLf & _
                            "Для отключения проверки на дублирование номера проекта ПС" & vbCrLf & _
                            "укажите в номере ПС символ '#'."
                        ' With an empty number only the hint is shown, without the duplicate
                        ' wording.
                        If tbN_PS.Text.Trim.Length = 0 Then
                            MsgError(UserMsg, Me.Text)
                        Else
                            MsgError("Дублирование номера ПС." & vbCrLf & vbCrLf & UserMsg, Me.Text)
                        End If
                    Else
                        MsgError("Дублирование номера ПС.", Me.Text)
                    End If
                    ' Focus returns to the number box in every case-30 branch.
                    tbN_PS.Focus()

                ' 40: the contract currency code is not in the reference table.
                Case 40
                    MsgError("Код валюты контракта отсутствует в справочнике.", Me.Text)

                Case 50
                    ' 50 and 60 report failures adding the authorised signers for the participant
                    ' and for the bank.
                    MsgError("Ошибка добавления Уполномоченного лица Участника ВЭД.", Me.Text)

                Case 60
                    MsgError("Ошибка добавления Уполномоченного лица Банка.", Me.Text)

                Case 70
                    ' 70, 75 and 80 concern the LIBOR rate code: its currency letters are unknown
                    ' or do not match the contract currency, or the code itself is unknown.
                    MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, отсутствует в справочнике.", Me.Text)

                Case 75
                    MsgError("Буквенный код валюты, входящий в код ставки ЛИБОР, не соответствует валюте цены кредитного договора.", Me.Text)

                Case 80
                    MsgError("Код ставки ЛИБОР отсутствует в справочнике.", Me.Text)

                Case 85
                    ' 85: a contract with this number and date is already used in another passport
                    ' for the same participant and foreign counterparty.
                    MsgError("Контракт с указанными номером и датой уже используется в другом ПС для данного Участника ВЭД и Иностранного контрагента.", Me.Text)

                Case 90
                    MsgError("Код вида работ, услуг, передачи информации, результатов интеллектуальной деятельности," & vbCrLf & _
                    "операций неторгового характера отсутствует в справочнике.", Me.Text)

                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)

                ' 160 to 180 report a missing contract number, contract date and price currency
                ' code.
                Case 160
                    MsgError("Не указан номер контракта.", Me.Text)

                Case 170
                    MsgError("Не указана дата контракта.", Me.Text)

                Case 180
                    MsgError("Не указан код валюты цены контракта.", Me.Text)

                Case 340
                    MsgError("Код валюты цены кредитного договора (пункт 6.2 графа 1) отсутствует в справочнике.", Me.Text)

                ' Besides 30, this is the only case that moves the user: it opens
                ' TabContractRekvizit and focuses cmbF2_R3_G10, whose first character was sent as
                ' @F2_R3_G10.
                Case 350
                    MsgError("Код срока погашения суммы кредитного договора отсутствует в справочнике.", Me.Text)
                    TabPS_Credit.SelectedTab = TabContractRekvizit
                    cmbF2_R3_G10.Focus()

                ' 400 to 450 flag invalid characters in specific form sections; 460 to 480 check
                ' the foreign-lender marks against contract types 5 and 6.
                Case 400
                    MsgError("Неверный символ в разделе 3 графа 8 (форма 1).", Me.Text)

                Case 410
                    MsgError("Неверный символ в разделе 3 графа 9 (форма 1).", Me.Text)

                Case 420
                    MsgError("Неверный символ в разделе 3 графа 10 (форма 1).", Me.Text)

                Case 430
                    MsgError("Неверный символ в разделе 3 графа 9 (форма 2).", Me.Text)

                Case 440
                    MsgError("Неверный символ в пункте 6.5 (форма 2 по 117-И).", Me.Text)

                Case 450
                    MsgError("Неверный символ в пункте 6.6 (форма 2 по 117-И).", Me.Text)

                Case 460
                    MsgError("Для типа кредитного договора '5' - не проставляется отметка" & vbCrLf & "о принадлежности иностранного кредитора к международной" & vbCrLf & "финансовой организации.", Me.Text)

                Case 470
                    MsgError("Для типа кредитного договора '6' - допускается только одна отметка" & vbCrLf & "о принадлежности иностранного кредитора к международной финансовой организации.", Me.Text)

                Case 480
                    MsgError("Для типа кредитного договора '6' - должна быть отметка" & vbCrLf & "о принадлежности иностранного кредитора к международной финансовой организации.", Me.Text)

                Case 500
                    ' 500 to 560 are date checks, against the current date or against the contract
                    ' signing date.
                    MsgError("Дата подписи ПС 1-ым лицом от Участника ВЭД больше текущей даты.", Me.Text)

                Case 510
                    MsgError("Дата подписи ПС 2-ым лицом от Участника ВЭД больше текущей даты.", Me.Text)

                Case 520
                    MsgError("Дата подписи ПС лицом от Банка больше текущей даты.", Me.Text)

                Case 540
                    MsgError("Дата контракта больше текущей даты.", Me.Text)

                Case 550
                    MsgError("Дата окончания исполнения обязательств меньше даты подписания контракта.", Me.Text)

                Case 560
                    MsgError("Дата, по состоянию на которую указывается задолженность по основному долгу, больше текущей даты.", Me.Text)

                ' On success, the PS_ID from the same row is passed to FrmListPS.Load_Grid and
                ' FrmMain.Load_CmbPS before the user is asked anything.
                Case 0
                    'Добавление ПС прошло успешно
                    FrmListPS.Load_Grid(DS_ResaltAddPS.Tables(0).Rows(0)("PS_ID"))
                    FrmMain.Load_CmbPS(DS_ResaltAddPS.Tables(0).Rows(0)("PS_ID"))
                    UserAnswer = MsgBox("Паспорт сделки добавлен." & vbCrLf & _
                        "Продолжить оформление Паспортов сделок ?", MsgBoxStyle.YesNo, _
                        "Оформление Паспорта сделки")
                    ' Yes keeps the form open for a new passport; the record just added is already
                    ' stored.
                    If UserAnswer = MsgBoxResult.Yes Then

                        ' ClsFields, then FillTabPodpisi_FromBank, prepare the form for the next
                        ' entry, and the user lands on TabResidentRekvizit with focus on
                        ' cmbKodContract.
                        ClsFields()
                        FillTabPodpisi_FromBank()
                        '-----------------------------------------------------------------------------
                        TabPS_Credit.SelectedTab = TabResidentRekvizit
                        cmbKodContract.Focus()
                    Else
                        ' No closes the form; the grid and main combo were already refreshed
                        ' above.
                        Close()
                    End If

                ' Any RC not listed here is shown with its number under a caption meant for the
                ' developer.
                Case Else
                    MsgError("Необработанный код возврата процедуры U_PS_INSERT: " & RC.ToString, "Сообщение для программиста")

            End Select

        Catch ex As Exception
            ' Catches SQL errors, a missing result row or column, and a failed row lookup in the
            ' bank or partner tables alike, showing the exception text.
            MsgError("Ошибка при выполнении хранимой процедуры U_PS_INSERT: " & vbCrLf & ex.Message.ToString, Me.Text)

        Finally
            ' Runs after success, after every error code and after any exception, leaving
            ' gConString closed for the next caller.
            gConString.Close()
        End Try

    End Sub

End Class
End Namespace
