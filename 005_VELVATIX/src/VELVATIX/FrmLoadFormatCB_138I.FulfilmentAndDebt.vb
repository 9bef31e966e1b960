' Validates the text fields of a parsed record and passes them to one of three stored procedures
' on the shared connection gConString, turning each procedure's integer result into a logged
' message. Each Migrate function collects the fields into a SqlCommand and checks the required
' ones locally. Every failed check calls WriteError and overwrites the return value, so the last
' failing check sets the code. The connection is opened only when every check passed, then @RC is
' read back and returned unchanged. The form also has a folder-picker handler that fills
' tbPathTemp.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO
Namespace VELVATIX
Partial Public Class FrmLoadFormatCB_138I
    Inherits System.Windows.Forms.Form

#Region "Загрузка Исполнения"
    Private Function MigrateISPOLNEN_to_SQL(ByVal intPS_ID As Integer, ByVal pREGNB As String, _
                                            ByVal pNPP_VBK As String, ByVal pD_DOC As String, _
                                            ByVal pKODD_XML As String, ByVal pKODD As String, _
                                            ByVal pVALK As String, ByVal pSUMK As String, _
                                            ByVal pKOR As String, ByVal pPRIM_VBK As String) As Integer
        Dim SQL_Load As SqlCommand
        Dim iStrLen As Integer = 0

        ' The function name doubles as the accumulator, and the check at the execute step relies
        ' on it still being 0.
        MigrateISPOLNEN_to_SQL = 0 'Пока Ошибок не было
        Try
            SQL_Load = New SqlCommand

            With SQL_Load
                .CommandType = CommandType.StoredProcedure
                .CommandText = "U_ISPOLNEN_LOAD_XML_CB"
                ' gConString is a connection shared at class level, not owned by this call. It
                ' must be closed on entry, because SqlConnection.Open throws on an already open
                ' connection, and that exception would turn into code 1.
                .Connection = gConString

                ' @RC is the output slot that the procedure writes its result into; it is read
                ' only after ExecuteNonQuery.
                .Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))
                ' RESIDENT_ID comes from class state, not from the arguments, so it must be set
                ' before any row is loaded.
                .Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
                .Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))

                ' @REGNB is passed with both flags False and its return value ignored, so no local
                ' error is ever raised for it.
                VK.MakeParameterString_FromString(SQL_Load, "@REGNB", pREGNB, False, False, 0)

                ' Порядковый номер сведения
                .Parameters.Add(New SqlParameter("@NPP_VBK", pNPP_VBK))

                ' Дата исполнения ИД
                If IsNothing(pD_DOC) Then
                    ' IsNothing is tested before Trim because calling Trim on Nothing would throw
                    ' and be reported as exception code 1 instead of 260. Nothing and
                    ' all-whitespace dates both give 260.
                    MigrateISPOLNEN_to_SQL = 260 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Исполнения: Отсутствует дата оформления документа, подтверждающего исполнение обязательств иным способом.")
                ElseIf pD_DOC.Trim.Length = 0 Then
                    MigrateISPOLNEN_to_SQL = 260 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Исполнения: Отсутствует дата оформления документа, подтверждающего исполнение обязательств иным способом.")
                Else
                    ' The caller reads the helper's return as 1 = missing, 2 = later than today, 3
                    ' = outside the 01.01.1900–06.06.2079 SmallDateTime range. Any other value,
                    ' such as 0, is treated as a valid date.
                    iStrLen = VK.MakeParameterSmallDateTime_FromString(SQL_Load, "@D_DOC", pD_DOC, True, True)
                    Select Case iStrLen
                        Case 1
                            MigrateISPOLNEN_to_SQL = 260 ' Не задано значение обязательного реквизита
                            WriteError("Загрузка Исполнения: Отсутствует дата оформления документа, подтверждающего исполнение обязательств иным способом.")
                        Case 2
                            MigrateISPOLNEN_to_SQL = 270 ' Дата превышает дату формирования файла
                            WriteError("Загрузка Исполнения: Дата оформления документа, подтверждающего исполнение обязательств иным способом больше текушей даты.")
                        Case 3
                            MigrateISPOLNEN_to_SQL = 275 ' Дата выходит за допустимые пределы
                            WriteError("Загрузка Исполнения: Дата оформления документа, подтверждающего исполнение обязательств иным способом должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_DOC)
                        Case Else
                    End Select
                End If

                ' Код основания изменения задолженности
                iStrLen = VK.MakeParameterString_FromString(SQL_Load, "@KODD_XML", pKODD_XML, True, False, 0)
                ' Both the unparsed @KODD_XML and the parsed @KODD are required. Separate codes,
                ' 220 and 221, show which one was missing when only one is blank.
                If iStrLen = 1 Then
                    MigrateISPOLNEN_to_SQL = 220 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Исполнения: Отсутствует Код основания изменения задолженности (неразобранный).")
                End If

                iStrLen = VK.MakeParameterString_FromString(SQL_Load, "@KODD", pKODD, True, False, 0)
                If iStrLen = 1 Then
                    MigrateISPOLNEN_to_SQL = 221 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Исполнения: Отсутствует Код основания изменения задолженности.")
                End If

                ' Код валюты цены кредитного договора
                iStrLen = VK.MakeParameterString_FromString(SQL_Load, "@VALK", pVALK, True, False, 0)
                ' A missing currency code gives local code 200. Currency codes that are present
                ' but unknown are left to the procedure, which reports them as 40.
                If iStrLen = 1 Then
                    MigrateISPOLNEN_to_SQL = 200 ' Код валюты не найден в справочнике
                    WriteError("Загрузка Исполнения: Отсутствует код валюты цены кредитного договора.")
                End If
                ' Сумма исполнения в валюте цены кредитного договора
                iStrLen = VK.MakeParameterDecimal_FromString(SQL_Load, "@SUMK", pSUMK, True)
                ' @SUMK goes through the decimal helper; only a return of 1 (missing) is treated
                ' as an error here.
                If iStrLen = 1 Then
                    MigrateISPOLNEN_to_SQL = 280 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Исполнения: Отсутствует сумма изменения задолженности в валюте цены кредитного договора.")
                End If


                ' Номер корректировки
                If IsNothing(pKOR) Then
                    ' @KOR is reduced to a flag: Nothing or blank becomes DBNull, and any other
                    ' text, e.g. "1" or "2", is sent as the literal "*".
                    .Parameters.Add(New SqlParameter("@KOR", DBNull.Value))
                ElseIf pKOR.Trim.Length = 0 Then
                    .Parameters.Add(New SqlParameter("@KOR", DBNull.Value))
                Else
                    .Parameters.Add(New SqlParameter("@KOR", "*"))
                End If


                VK.MakeParameterString_FromString(SQL_Load, "@PRIM_VBK", pPRIM_VBK, False, False, 100)

                ' gAppUserName is class-level state passed to the procedure as the acting user.
                .Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))
            End With

            ' The procedure runs only when no local check failed. A failed date branch adds no
            ' @D_DOC parameter, so executing anyway would send an incomplete call.
            If MigrateISPOLNEN_to_SQL = 0 Then
                ' The connection is opened as late as possible and closed in Finally, so it is
                ' held only for this one call.
                gConString.Open()
                SQL_Load.ExecuteNonQuery()
                ' The procedure's code replaces the local 0. If @RC came back as DBNull,
                ' Convert.ToInt32 would throw and the Catch would return 1.
                MigrateISPOLNEN_to_SQL = Convert.ToInt32(SQL_Load.Parameters("@RC").Value)
                ' Codes below 10000 have plain messages. The 10xxx codes carry the "(ПД другого
                ' банка)" tag; their messages cite pVALK or pKODD where those fields are involved.
                Select Case MigrateISPOLNEN_to_SQL
                    Case 2
                        WriteError("Загрузка Исполнения: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Исполнения: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Исполнения: ошибка вычисления интендификатора.")
                    Case 40
                        WriteError("Загрузка Исполнения: код валюты цены кредитного договора отсутствует в справочнике: " & pVALK)
                    Case 47
                        WriteError("Загрузка Исполнения: код валюты цены кредитного договора не соответствует коду валюты, указанному в Паспорте сделки, и не найден среди кодов валют в предыдущих условиях кредитного договора: " & pVALK)
                    Case 60
                        WriteError("Загрузка Исполнения: код основания изменения задолженности отсутствует в справочнике: " & pKODD)
                    Case 100
                        WriteError("Загрузка Исполнения: ошибка при регистрации события.")

                    Case 10010
                        WriteError("Загрузка Исполнения (ПД другого банка): ошибка при загрузке.")
                    Case 10020
                        WriteError("Загрузка Исполнения (ПД другого банка): ошибка вычисления интендификатора.")
                    Case 10030
                        WriteError("Загрузка Исполнения (ПД другого банка): отсутствует сумма в валюте цены контракта.")
                    Case 10040
                        WriteError("Загрузка Исполнения (ПД другого банка): код валюты документа отсутствует в справочнике.")
                    Case 10041
                        WriteError("Загрузка Исполнения (ПД другого банка): код валюты цены кредитного договора отсутствует в справочнике: " & pVALK)
                    Case 10042
                        WriteError("Загрузка Исполнения (ПД другого банка): код страны грузооправителя (грузополучателя) отсутствует в справочнике.")
                    Case 10047
                        WriteError("Загрузка Исполнения (ПД другого банка): код валюты цены кредитного договора не соответствует коду валюты, указанному в Паспорте сделки, и не найден среди кодов валют в предыдущих условиях кредитного договора: " & pVALK)
                    Case 10056
                        WriteError("Загрузка Исполнения (ПД другого банка): ПС отсутствует в БД.")
                    Case 10060
                        WriteError("Загрузка Исполнения (ПД другого банка): код вида документа отсутствует в справочнике: " & pKODD)
                    Case 10061
                        WriteError("Загрузка Исполнения (ПД другого банка): не определён признак Идентификации ПД (по 258-П или по 138-И).")
                    Case 10065
                        WriteError("Загрузка Исполнения (ПД другого банка): код вида ПД не входит в перечень кодов, действующих на дату ПД.")
                    Case 10066
                        WriteError("Загрузка Исполнения (ПД другого банка): ПД идентифицирован по 258-П, но дата ПД больше либо равна дате вступления в силу 138-И.")
                    Case 10067
                        WriteError("Загрузка Исполнения (ПД другого банка): не указан Номер ПД, идентифицированного по 138-И (при отсутствии номера указывается БН).")
                    Case 10069
                        WriteError("Загрузка Исполнения (ПД другого банка): не указан ожидаемый срок для ПД с признаком поставки 2.")
                    Case 10100
                        WriteError("Загрузка Исполнения (ПД другого банка): ошибка при регистрации события.")

                    ' 0 is success and logs nothing.
                    Case 0
                    ' An unlisted code is logged with its number but still returned as is, so
                    ' callers see the raw value.
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_ISPOLNEN_LOAD_XML_CB: " & MigrateISPOLNEN_to_SQL.ToString)
                End Select
            End If
        Catch ex As Exception
            ' 1 covers every exception: parameter building, opening, execution and converting @RC
            ' alike.
            MigrateISPOLNEN_to_SQL = 1
            WriteError("Ошибка при загрузке Исполнения: " & vbCrLf & ex.Message.ToString)
        Finally
            ' Runs on every path, including when validation stopped the call before Open;
            ' SqlConnection.Close on a closed connection does nothing.
            gConString.Close()
        End Try
    End Function
#End Region
#Region "Загрузка Изменения задолженности"
    ''' <summary>
    ''' Same flow and the same local codes (220, 221, 200, 260, 270, 275, 280) as
    ''' MigrateISPOLNEN_to_SQL, but it calls U_PS_IZMEN_ZADOL_LOAD_XML_CB. The procedure's mismatch
    ''' code is 50 instead of 47, and it adds 200 for a failure writing the ПС correction date.
    ''' </summary>
    Private Function MigratePS_IZMEN_ZADOL_to_SQL(ByVal intPS_ID As Integer, ByVal pREGNB As String, _
                                                  ByVal pNPP_VBK As String, ByVal pD_DOC As String, _
                                                  ByVal pKODD_XML As String, ByVal pKODD As String, _
                                                  ByVal pVALK As String, ByVal pSUMK As String, _
                                                  ByVal pKOR As String, ByVal pPRIM_VBK As String) As Integer
        Dim SQL_Load As SqlCommand
        Dim iStrLen As Integer = 0

        ' The accumulator starts at 0; any failed check below overwrites it, and only 0 lets the
        ' procedure run.
        MigratePS_IZMEN_ZADOL_to_SQL = 0 'Пока Ошибок не было
        Try
            SQL_Load = New SqlCommand

            With SQL_Load
                .CommandType = CommandType.StoredProcedure
                .CommandText = "U_PS_IZMEN_ZADOL_LOAD_XML_CB"
                .Connection = gConString

                .Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
                .Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))

                VK.MakeParameterString_FromString(SQL_Load, "@REGNB", pREGNB, False, False, 0)

                ' Порядковый номер сведения
                .Parameters.Add(New SqlParameter("@NPP_VBK", pNPP_VBK))

                ' Дата изменения задолженности
                If IsNothing(pD_DOC) Then
                    ' Nothing and blank dates are split into two branches so that Trim is never
                    ' called on Nothing.
                    MigratePS_IZMEN_ZADOL_to_SQL = 260 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Изменения задолженности: Отсутствует дата изменения задолженности.")
                ElseIf pD_DOC.Trim.Length = 0 Then
                    MigratePS_IZMEN_ZADOL_to_SQL = 260 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Изменения задолженности: Отсутствует дата изменения задолженности.")
                Else
                    ' Same reading of the helper's result as in the sibling: 1 missing, 2 in the
                    ' future, 3 outside the SmallDateTime range.
                    iStrLen = VK.MakeParameterSmallDateTime_FromString(SQL_Load, "@D_DOC", pD_DOC, True, True)
                    Select Case iStrLen

                        Case 1
                            MigratePS_IZMEN_ZADOL_to_SQL = 260 ' Не задано значение обязательного реквизита
                            WriteError("Загрузка Изменения задолженности: Отсутствует дата изменения задолженности.")
                        Case 2
                            MigratePS_IZMEN_ZADOL_to_SQL = 270 ' Дата превышает дату формирования файла
                            WriteError("Загрузка Изменения задолженности: Дата изменения задолженности больше текушей даты.")
                        Case 3
                            MigratePS_IZMEN_ZADOL_to_SQL = 275 ' Дата выходит за допустимые пределы
                            WriteError("Загрузка Изменения задолженности: Дата изменения задолженности должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_DOC)
                        Case Else
                    End Select
                End If

                ' Код основания изменения задолженности
                iStrLen = VK.MakeParameterString_FromString(SQL_Load, "@KODD_XML", pKODD_XML, True, False, 0)
                ' Code 220 is for the unparsed @KODD_XML and 221 for the parsed @KODD; if both are
                ' missing, 221 is returned and two messages are logged.
                If iStrLen = 1 Then
                    MigratePS_IZMEN_ZADOL_to_SQL = 220 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Загрузка Изменения задолженности: Отсутствует Вид изменения задолженности (неразобранный).")
                End If

                iStrLen = VK.MakeParameterString_FromString(SQL_Load, "@KODD", pKODD, True, False, 0)
                If iStrLen = 1 Then
                    MigratePS_IZMEN_ZADOL_to_SQL = 221 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Загрузка Изменения задолженности: Отсутствует Вид изменения задолженности.")
                End If

                ' Код валюты цены кредитного договора
                iStrLen = VK.MakeParameterString_FromString(SQL_Load, "@VALK", pVALK, True, False, 0)
                ' Local 200 means the currency code is absent; an unknown code is only caught by
                ' the procedure as 40.
                If iStrLen = 1 Then
                    MigratePS_IZMEN_ZADOL_to_SQL = 200 ' Код валюты не найден в справочнике
                    WriteError("Загрузка Изменения задолженности: Отсутствует код валюты цены кредитного договора.")
                End If
                ' Сумма изменения задолженности в валюте цены кредитного договора
                iStrLen = VK.MakeParameterDecimal_FromString(SQL_Load, "@SUMK", pSUMK, True)
                If iStrLen = 1 Then
                    MigratePS_IZMEN_ZADOL_to_SQL = 280 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Изменения задолженности: Отсутствует сумма изменения задолженности в валюте цены кредитного договора.")
                End If
                ' Номер корректировки
                If IsNothing(pKOR) Then
                    ' Same @KOR rule: blank or Nothing is DBNull, anything else is "*".
                    .Parameters.Add(New SqlParameter("@KOR", DBNull.Value))
                ElseIf pKOR.Trim.Length = 0 Then
                    .Parameters.Add(New SqlParameter("@KOR", DBNull.Value))
                Else
                    .Parameters.Add(New SqlParameter("@KOR", "*"))
                End If

                VK.MakeParameterString_FromString(SQL_Load, "@PRIM_VBK", pPRIM_VBK, False, False, 100)

                .Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))
            End With

            ' The procedure runs only if every local check left the result at 0.
            If MigratePS_IZMEN_ZADOL_to_SQL = 0 Then
                gConString.Open()
                SQL_Load.ExecuteNonQuery()
                ' The returned value is whatever the procedure put in @RC; DBNull there ends in
                ' the Catch with 1.
                MigratePS_IZMEN_ZADOL_to_SQL = Convert.ToInt32(SQL_Load.Parameters("@RC").Value)
                Select Case MigratePS_IZMEN_ZADOL_to_SQL
                    Case 2
                        WriteError("Загрузка Изменения задолженности: ПС не найден.")
                    Case 10
                        WriteError("Загрузка Изменения задолженности: ошибка при загрузке.")
                    Case 20
                        WriteError("Загрузка Изменения задолженности: ошибка вычисления интендификатора Изменения задолженности.")
                    Case 40
                        WriteError("Загрузка Изменения задолженности: код валюты цены кредитного договора отсутствует в справочнике: " & pVALK)
                    ' The only code below 10000 whose message names pVALK besides 40; it means the
                    ' currency matches neither the ПС nor earlier contract terms.
                    Case 50
                        WriteError("Загрузка Изменения задолженности: Код валюты цены кредитного договора не соответствует коду валюты, указанному в Паспорте сделки, и не найден среди кодов валюты в предыдущих условиях кредитного договора: " & pVALK)
                    Case 100
                        WriteError("Загрузка Изменения задолженности: ошибка при регистрации события.")
                    Case 200
                        WriteError("Загрузка Изменения задолженности: ошибка при записи даты коррекции ПС.")

                    Case 10010
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): ошибка при загрузке.")
                    Case 10020
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): ошибка вычисления интендификатора.")
                    Case 10030
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): отсутствует сумма в валюте цены контракта.")
                    Case 10040
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): код валюты документа отсутствует в справочнике.")
                    Case 10041
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): код валюты цены кредитного договора отсутствует в справочнике: " & pVALK)
                    Case 10042
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): код страны грузооправителя (грузополучателя) отсутствует в справочнике.")
                    Case 10047
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): код валюты цены кредитного договора не соответствует коду валюты, указанному в Паспорте сделки, и не найден среди кодов валют в предыдущих условиях кредитного договора: " & pVALK)
                    Case 10056
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): ПС отсутствует в БД.")
                    Case 10060
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): код вида документа отсутствует в справочнике: " & pKODD)
                    Case 10061
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): не определён признак Идентификации ПД (по 258-П или по 138-И).")
                    Case 10065
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): код вида ПД не входит в перечень кодов, действующих на дату ПД: " & pKODD)
                    Case 10066
                        ' This message adds both the date and pKODD, so the log shows which row
                        ' broke the date rule.
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): ПД идентифицирован по 258-П, но дата ПД больше либо равна дате вступления в силу 138-И: " & pD_DOC & " (" & pKODD & ")")
                    Case 10067
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): не указан Номер ПД, идентифицированного по 138-И (при отсутствии номера указывается БН).")
                    Case 10069
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): не указан ожидаемый срок для ПД с признаком поставки 2.")
                    Case 10100
                        WriteError("Загрузка Изменения задолженности (ПД другого банка): ошибка при регистрации события.")


                    Case 0
                    Case Else
                        ' Unknown codes are logged with their numeric value and returned
                        ' unchanged.
                        WriteError("Необработанный код возврата процедуры U_PS_IZMEN_ZADOL_LOAD_XML_CB: " & MigratePS_IZMEN_ZADOL_to_SQL.ToString)
                End Select
            End If
        Catch ex As Exception
            ' Any exception gives 1, whichever step raised it.
            MigratePS_IZMEN_ZADOL_to_SQL = 1
            WriteError("Ошибка при загрузке Изменения задолженности: " & vbCrLf & ex.Message.ToString)
        Finally
            ' Closes the shared connection on every path so the next row's Open succeeds.
            gConString.Close()
        End Try
    End Function
#End Region
#Region "Загрузка Исполнения по 153-И"
    '00153 - 73159A 
    '00154 - 73160A
    Private Function MigrateISPOLNEN_153_154_to_SQL(ByVal intPS_ID As Integer, ByVal Kvalk As String, _
                                                   ByVal SumK As String, _
                                                   ByVal D_Ispolnen As String, ByVal KodIspolnen As String, _
                                                   ByVal ValkIspolnen As String, ByVal SumIspolnen As String, _
                                                   ByVal TxT As String) As Integer
        ' Loads a record for the codes noted above through U_ISPOLNEN_153_154_LOAD_XML_CB. Unlike
        ' the other two loaders it sends @BANK_ID, puts the date in @D_OPER and the note in @PRIM,
        ' and sends no @REGNB, @NPP_VBK or @KOR. It uses KodIspolnen, D_Ispolnen, ValkIspolnen,
        ' SumIspolnen and TxT; the result codes follow the same 0 / 1 / local / procedure scheme.
        Dim SQL_Load As SqlCommand
        Dim iStrLen As Integer = 0

        MigrateISPOLNEN_153_154_to_SQL = 0 'Пока Ошибок не было
        Try
            SQL_Load = New SqlCommand

            With SQL_Load
                .CommandType = CommandType.StoredProcedure
                .CommandText = "U_ISPOLNEN_153_154_LOAD_XML_CB"
                .Connection = gConString

                .Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
                ' BANK_ID, like RESIDENT_ID, is read from class state.
                .Parameters.Add(New SqlParameter("@BANK_ID", BANK_ID))
                .Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))

                ' Код основания изменения кредиторской задолженности
                If IsNothing(KodIspolnen) Then
                    ' The code is checked directly rather than through a helper. When it is
                    ' present, its trimmed value is added as @KOD, e.g. " 00153 " becomes "00153".
                    MigrateISPOLNEN_153_154_to_SQL = 220 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Исполнения (коды 00153, 00154): Отсутствует Код основания изменения задолженности.")
                ElseIf KodIspolnen.Trim.Length = 0 Then
                    MigrateISPOLNEN_153_154_to_SQL = 220 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Исполнения (коды 00153, 00154): Отсутствует Код основания изменения задолженности.")
                Else
                    ' Only the trimmed value is sent, so surrounding spaces in the source never
                    ' reach the procedure.
                    .Parameters.Add(New SqlParameter("@KOD", KodIspolnen.Trim))
                End If

                ' Дата оформления документа, подтверждающего исполнение обязательств иным способом
                If IsNothing(D_Ispolnen) Then
                    ' Nothing is an error (260), but a blank date is not: the next branch treats
                    ' it as a row to skip.
                    MigrateISPOLNEN_153_154_to_SQL = 260 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Исполнения: Отсутствует дата оформления документа, подтверждающего исполнение обязательств иным способом.")
                ElseIf D_Ispolnen.Trim.Length = 0 Or D_Ispolnen.Trim.ToUpper = "ВСЕГО".ToUpper Then
                    ' A blank date, or the word ВСЕГО in any letter case, returns 0 and calls
                    ' nothing, even if the code check above set 220. Finally still runs and closes
                    ' the connection.
                    MigrateISPOLNEN_153_154_to_SQL = 0
                    Exit Function
                Else
                    ' Same reading of the helper's result (1, 2 or 3 is an error; anything else
                    ' passes), but the parameter here is @D_OPER.
                    iStrLen = VK.MakeParameterSmallDateTime_FromString(SQL_Load, "@D_OPER", D_Ispolnen, True, True)
                    Select Case iStrLen
                        Case 1
                            MigrateISPOLNEN_153_154_to_SQL = 260 ' Не задано значение обязательного реквизита
                            WriteError("Загрузка Исполнения (коды 00153, 00154): Отсутствует дата оформления документа, подтверждающего исполнение обязательств иным способом.")
                        Case 2
                            MigrateISPOLNEN_153_154_to_SQL = 270 ' Дата превышает дату формирования файла
                            WriteError("Загрузка Исполнения (коды 00153, 00154): Дата оформления документа, подтверждающего исполнение обязательств иным способом больше текушей даты.")
                        Case 3
                            MigrateISPOLNEN_153_154_to_SQL = 275 ' Дата выходит за допустимые пределы
                            WriteError("Загрузка Исполнения (коды 00153, 00154): Дата оформления документа, подтверждающего исполнение обязательств иным способом должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_Ispolnen)
                        Case Else
                    End Select
                End If

                ' Код валюты цены контракта
                iStrLen = VK.MakeParameterString_FromString(SQL_Load, "@VALK", ValkIspolnen, True, False, 0)
                ' A missing currency gives 200; unknown or mismatching codes are reported by the
                ' procedure as 40, 60 or 70.
                If iStrLen = 1 Then
                    MigrateISPOLNEN_153_154_to_SQL = 200 ' Код валюты не найден в справочнике
                    WriteError("Загрузка Исполнения (коды 00153, 00154): Отсутствует код валюты цены кредитного договора.")
                End If
                ' Сумма исполнения в валюте цены контракта
                iStrLen = VK.MakeParameterDecimal_FromString(SQL_Load, "@SUMK", SumIspolnen, True)
                ' The amount is required. Its size compared with the 99010 payment is checked only
                ' by the procedure (code 82).
                If iStrLen = 1 Then
                    MigrateISPOLNEN_153_154_to_SQL = 280 ' Не задано значение обязательного реквизита
                    WriteError("Загрузка Исполнения (коды 00153, 00154): Отсутствует сумма изменения задолженности в валюте цены кредитного договора.")
                End If

                ' The note goes in as @PRIM with the same limit argument that @PRIM_VBK gets in
                ' the other loaders.
                VK.MakeParameterString_FromString(SQL_Load, "@PRIM", TxT, False, False, 100)
                .Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))
            End With

            ' Executes only when no local check failed and the row was not skipped as blank or
            ' ВСЕГО.
            If MigrateISPOLNEN_153_154_to_SQL = 0 Then
                gConString.Open()
                SQL_Load.ExecuteNonQuery()
                ' The procedure's @RC replaces the local 0 and is returned unchanged after
                ' logging.
                MigrateISPOLNEN_153_154_to_SQL = Convert.ToInt32(SQL_Load.Parameters("@RC").Value)
                Select Case MigrateISPOLNEN_153_154_to_SQL
                    Case 2
                        WriteError("Загрузка Исполнения (коды 00153, 00154): ПС не найден.")
                    Case 10
                        WriteError("Загрузка Исполнения (коды 00153, 00154): ошибка при загрузке.")
                    Case 40
                        WriteError("Загрузка Исполнения (коды 00153, 00154): код валюты цены кредитного договора отсутствует в справочнике: " & ValkIspolnen)
                    Case 60
                        WriteError("Загрузка Исполнения (коды 00153, 00154): код валюты цены кредитного договора отсутствует в справочнике: " & ValkIspolnen)
                    Case 70
                        WriteError("Загрузка Исполнения (коды 00153, 00154): код валюты цены кредитного договора не соответствует информации по ПС: " & ValkIspolnen)
                    ' Codes 81–84 concern the payment with currency-operation code 99010 without
                    ' detail, which this procedure looks up, adds or corrects.
                    Case 81
                        WriteError("Загрузка Исполнения (коды 00153, 00154): отсутствует платёж с кодом вида валютной операции 99010 без детализации.")
                    Case 82
                        WriteError("Загрузка Исполнения (коды 00153, 00154): сумма изменения задолженности больше чем сумма платежа с кодом вида валютной операции 99010 без детализации: " & SumIspolnen)
                    Case 83
                        WriteError("Загрузка Исполнения (коды 00153, 00154): ошибка при добавлении Платежа с кодом вида валютной операции 99010.")
                    Case 84
                        WriteError("Загрузка Исполнения (коды 00153, 00154): ошибка при коррекции Платежа с кодом вида валютной операции 99010.")
                    Case 100
                        WriteError("Загрузка Исполнения (коды 00153, 00154): ошибка при регистрации события.")
                    ' 0 is success and logs nothing; unlisted codes are logged and returned as
                    ' they are.
                    Case 0
                    Case Else
                        WriteError("Необработанный код возврата процедуры U_ISPOLNEN_153_154_LOAD_XML_CB: " & MigrateISPOLNEN_153_154_to_SQL.ToString)
                End Select
            End If
        Catch ex As Exception
            ' Any exception gives 1, and its message is appended to the log text.
            MigrateISPOLNEN_153_154_to_SQL = 1
            WriteError("Ошибка при загрузке Исполнения (коды 00153, 00154): " & vbCrLf & ex.Message.ToString)
        Finally
            ' Also runs after the early Exit Function, so the connection is closed even for
            ' skipped rows.
            gConString.Close()
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Starts the folder dialog at the current tbPathTemp folder when it exists, and copies the
    ''' chosen folder back into the box only if the user confirms with OK.
    ''' </summary>
    Private Sub BtnFolderTemp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFolderTemp.Click
        Dim strPath As String = tbPathTemp.Text.Trim
        If strPath.Length > 0 Then
            ' One trailing backslash is dropped before the existence test, e.g. "D:\Temp\" becomes
            ' "D:\Temp".
            If strPath.Substring(strPath.Length - 1, 1) = "\" Then
                strPath = strPath.Substring(0, strPath.Length - 1)
            End If
            Try
                ' Dir with FileAttribute.Directory returns an empty string when the folder does
                ' not exist, so the dialog then keeps its previous start folder. Errors from Dir,
                ' such as invalid path characters, are swallowed so the dialog still opens.
                If Dir(strPath, FileAttribute.Directory).Trim.Length <> 0 Then
                    FolderBrowserDialog3.SelectedPath = strPath
                End If
            Catch ex As Exception
            End Try
        End If
        ' Cancel leaves tbPathTemp unchanged.
        If FolderBrowserDialog3.ShowDialog() = DialogResult.OK Then
            tbPathTemp.Text = FolderBrowserDialog3.SelectedPath
        End If
        FolderBrowserDialog3.Dispose()
    End Sub
End Class
End Namespace
