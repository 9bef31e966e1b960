' Validates the fields of one incoming record, logged as "ПД" in the messages, and sends them to
' the stored procedure U_SPR_CONFIRM_LOAD_XML_CB through the shared connection gConString.
' Required fields are checked first, and any failure sets a local error code and logs a message
' through WriteError. The procedure runs only when no check failed. The code it returns in @RC is
' then mapped to a logged message and handed back to the caller. The connection is opened just
' before the call and closed in Finally, so it is never left open.
Imports System.Data.SqlClient


Namespace VELVATIX
Partial Public Class FrmLoadFormatCB_138I
    Inherits System.Windows.Forms.Form

#Region "Функции записи"

#Region "Загрузка ПД"
    Private Function MigrateSPR_CONFIRM_to_SQL(ByVal intPS_ID As Integer, ByVal pREGNB As String, _
                                               ByVal pNPP_VBK As String, ByVal pN_GTD As String, _
                                               ByVal pD_DOC As String, ByVal pKODD_XML As String, _
                                               ByVal pKODD As String, ByVal pVALP As String, _
                                               ByVal pSUMP As String, ByVal pVALK As String, _
                                               ByVal pSUMK As String, ByVal pPRIZ_POST As String, _
                                               ByVal pD_OZHID As String, ByVal pKOR As String, _
                                               ByVal pKODS As String, ByVal pPRIM_VBK As String) As Integer
        ' Any nonzero value set during validation stops the procedure from running at the end.
        Dim lngRet As Integer = 0 'Переменная для возвращения значения
        Try
            Dim SQL_Command As New SqlCommand


            SQL_Command.CommandType = CommandType.StoredProcedure
            SQL_Command.CommandText = "U_SPR_CONFIRM_LOAD_XML_CB"
            SQL_Command.Connection = gConString


            ' Output parameter that carries the procedure's result code, read back after
            ' ExecuteNonQuery.
            SQL_Command.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, 10, 0, "", DataRowVersion.Current, Nothing))
            ' RESIDENT_ID and BANK_ID are not parameters of this method; their values come from
            ' outside it.
            SQL_Command.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
            SQL_Command.Parameters.Add(New SqlParameter("@BANK_ID", BANK_ID))

            SQL_Command.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))
            ' The result of this helper is ignored here, unlike for @KODD_XML and @KODD below,
            ' where a nonzero result counts as a missing required value.
            MakeParameterString_FromString(SQL_Command, "@REGNB", pREGNB, False, False, 0)
            SQL_Command.Parameters.Add(New SqlParameter("@NPP_VBK", pNPP_VBK))

            ' A null or whitespace-only number is sent as NULL; otherwise the trimmed text is
            ' sent.
            If IsNothing(pN_GTD) Then SQL_Command.Parameters.Add(New SqlParameter("@N_GTD", DBNull.Value)) Else If pN_GTD.Trim.Length = 0 Then SQL_Command.Parameters.Add(New SqlParameter("@N_GTD", DBNull.Value)) Else SQL_Command.Parameters.Add(New SqlParameter("@N_GTD", pN_GTD.Trim))

            ' A missing date gives code 180 and adds neither @D_PRED nor @D_DOC. This is harmless
            ' because the nonzero code prevents execution.
            If IsNothing(pD_DOC) Then
                lngRet = 180
                WriteError("Загрузка ПД: Отсутствует дата подтверждаюшего документа.")
            Else
                ' The same converted date goes to both @D_PRED and @D_DOC once it passes the range
                ' check.
                If Not CheckSmallDateTime(ConvertDate(pD_DOC.Trim)) Then
                    lngRet = 210
                    WriteError("Загрузка ПД: Дата подтверждаюшего документа должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & pD_DOC)
                Else
                    SQL_Command.Parameters.Add(New SqlParameter("@D_PRED", ConvertDate(pD_DOC.Trim)))
                    SQL_Command.Parameters.Add(New SqlParameter("@D_DOC", ConvertDate(pD_DOC.Trim)))
                End If
            End If

            ' A nonzero helper result is treated as a missing unparsed code and gives 170.
            If MakeParameterString_FromString(SQL_Command, "@KODD_XML", pKODD_XML, True, False, 5) <> 0 Then
                lngRet = 170
                WriteError("Загрузка ПД: Отсутствует код вида документа (неразобранный).")
            End If

            If MakeParameterString_FromString(SQL_Command, "@KODD", pKODD, True, False, 0) <> 0 Then
                lngRet = 171
                WriteError("Загрузка ПД: Отсутствует код вида документа.")
            End If

            ' Currency and sum of the document are optional: null or blank sends NULL, and a sum
            ' is first passed through FormatSumForSQL.
            If IsNothing(pVALP) Then SQL_Command.Parameters.Add(New SqlParameter("@VALP", DBNull.Value)) Else If pVALP.Trim.Length = 0 Then SQL_Command.Parameters.Add(New SqlParameter("@VALP", DBNull.Value)) Else SQL_Command.Parameters.Add(New SqlParameter("@VALP", pVALP.Trim))
            If IsNothing(pSUMP) Then SQL_Command.Parameters.Add(New SqlParameter("@SUMP", DBNull.Value)) Else If pSUMP.Trim.Length = 0 Then SQL_Command.Parameters.Add(New SqlParameter("@SUMP", DBNull.Value)) Else SQL_Command.Parameters.Add(New SqlParameter("@SUMP", FormatSumForSQL(pSUMP.Trim)))

            ' The contract currency is required: a null or blank value gives 201.
            If IsNothing(pVALK) Then
                lngRet = 201
                WriteError("Загрузка ПД: Отсутствует код валюты цены контракта.")
            Else
                If pVALK.Trim.Length = 0 Then
                    lngRet = 201
                    WriteError("Загрузка ПД: Отсутствует код валюты цены контракта.")
                Else
                    SQL_Command.Parameters.Add(New SqlParameter("@VALK", pVALK.Trim))
                End If
            End If

            ' The contract-currency sum is required and gives 210, the same code as an
            ' out-of-range date, so only the logged message tells these two cases apart.
            If IsNothing(pSUMK) Then
                lngRet = 210
                WriteError("Загрузка ПД: Отсутствует cумма в валюте цены контракта.")
            Else
                If pSUMK.Trim.Length = 0 Then
                    lngRet = 210
                    WriteError("Загрузка ПД: Отсутствует cумма в валюте цены контракта.")
                Else
                    SQL_Command.Parameters.Add(New SqlParameter("@SUMK", FormatSumForSQL(pSUMK.Trim)))
                End If
            End If

            MakeParameterString_FromString(SQL_Command, "@PRIZ_POST", pPRIZ_POST, False, False, 0)
            MakeParameterDateTime_FromString(SQL_Command, "@D_OZHID", pD_OZHID, False, False)

            ' Any non-blank value is sent as the marker "*", not as its own text; for example "X"
            ' becomes "*".
            If IsNothing(pKOR) Then SQL_Command.Parameters.Add(New SqlParameter("@KOR", DBNull.Value)) Else If pKOR.Trim.Length = 0 Then SQL_Command.Parameters.Add(New SqlParameter("@KOR", DBNull.Value)) Else SQL_Command.Parameters.Add(New SqlParameter("@KOR", "*"))
            MakeParameterString_FromString(SQL_Command, "@KODS", pKODS, False, False, 0)
            MakeParameterString_FromString(SQL_Command, "@PRIM_VBK", pPRIM_VBK, False, False, 0)

            ' The direction is the fourth character of a four-character unparsed code, sent only
            ' when it is "1" or "2". A null pKODD_XML or pKODD sends NULL here and for
            ' @PRIZ_138.
            If Not IsNothing(pKODD_XML) AndAlso Not IsNothing(pKODD) AndAlso (pKODD_XML.Trim.Length = 4 And pKODD.Trim.Length = 2) Then
                ' Worked example: "abc1" or " abc2 " sends "1" or "2", while "abc7" sends NULL.
                If pKODD_XML.Trim.Substring(3, 1) = "1" Or pKODD_XML.Trim.Substring(3, 1) = "2" Then
                    SQL_Command.Parameters.Add(New SqlParameter("@DIRECTION", pKODD_XML.Trim.Substring(3, 1)))
                Else
                    SQL_Command.Parameters.Add(New SqlParameter("@DIRECTION", DBNull.Value))
                End If
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@DIRECTION", DBNull.Value))
            End If

            ' The flag is chosen by the trimmed lengths of the two codes. The pairs (2,2), (4,2)
            ' and (5,5) send "0", (4,4) sends "1", and any other pair or a null code sends NULL.
            ' For example, with pKODD_XML "abcd", pKODD "ab" gives "0" and pKODD "abcd" gives "1".
            If IsNothing(pKODD_XML) OrElse IsNothing(pKODD) Then
                SQL_Command.Parameters.Add(New SqlParameter("@PRIZ_138", DBNull.Value))
            ElseIf pKODD_XML.Trim.Length = 2 And pKODD.Trim.Length = 2 Then
                MakeParameterString_FromString(SQL_Command, "@PRIZ_138", "0", False, False, 0)
            ElseIf pKODD_XML.Trim.Length = 4 And pKODD.Trim.Length = 2 Then
                MakeParameterString_FromString(SQL_Command, "@PRIZ_138", "0", False, False, 0)
            ElseIf pKODD_XML.Trim.Length = 5 And pKODD.Trim.Length = 5 Then
                MakeParameterString_FromString(SQL_Command, "@PRIZ_138", "0", False, False, 0)
            ElseIf pKODD_XML.Trim.Length = 4 And pKODD.Trim.Length = 4 Then
                MakeParameterString_FromString(SQL_Command, "@PRIZ_138", "1", False, False, 0)
            Else
                SQL_Command.Parameters.Add(New SqlParameter("@PRIZ_138", DBNull.Value))
            End If

            ' Sends the current application user name stored in gAppUserName.
            SQL_Command.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

            ' Reached with lngRet still 0 only when every required check passed; otherwise the
            ' local code is returned without touching the database.
            If lngRet = 0 Then
                gConString.Open()
                SQL_Command.ExecuteNonQuery()
                ' The procedure's code replaces lngRet. Known codes are logged together with the
                ' input value they concern, 0 logs nothing, and unknown codes are logged
                ' generically. In every case the code is returned as is.
                lngRet = Convert.ToInt32(SQL_Command.Parameters.Item("@RC").Value)
                Select Case lngRet
                    Case 2 : WriteError("Загрузка ПД: ПС не найден.")
                    Case 10 : WriteError("Загрузка ПД: ошибка при загрузке.")
                    Case 20 : WriteError("Загрузка ПД: ошибка вычисления интендификатора ПД.")
                    Case 30 : WriteError("Загрузка ПД: отсутствует сумма в валюте цены контракта.")
                    Case 40 : WriteError("Загрузка ПД: код валюты документа отсутствует в справочнике: " & pVALP)
                    Case 41 : WriteError("Загрузка ПД: код валюты цены контракта отсутствует в справочнике: " & pVALK)
                    Case 42 : WriteError("Загрузка ПД: код страны грузооправителя (грузополучателя) отсутствует в справочнике: " & pKODS)
                    Case 47 : WriteError("Загрузка ПД: код валюты цены контракта не соответствует коду валюты, указанному в контракте: " & pVALK)
                    Case 55 : WriteError("Загрузка ПД: Договор(контракт) отсутствует в БД.")
                    Case 56 : WriteError("Загрузка ПД: ПС отсутствует в БД.")
                    Case 57 : WriteError("Загрузка ПД: ссылка ПД одновременно и на Договор(контракт) и на ПС недопустима.")
                    Case 58 : WriteError("Загрузка ПД: ПД должен обязательно ссылаться либо на Договор(контракт), либо на ПС.")
                    Case 59 : WriteError("Загрузка ПД: ПД без ПС не может входить в Справку о ПД.")
                    Case 60 : WriteError("Загрузка ПД: код вида документа отсутствует в справочнике: " & pKODD)
                    Case 61 : WriteError("Загрузка ПД: не определён признак Идентификации ПД (по 258-П или по 138-И): " & pKODD)
                    Case 65 : WriteError("Загрузка ПД: код вида документа не входит в перечень кодов действующих на дату заполнения справки: " & pKODD)
                    Case 66 : WriteError("Загрузка ПД: ПД идентифицирован по 258-П, но дата ПД больше либо равна дате вступления в силу 138-И: " & pD_DOC)
                    Case 67 : WriteError("Загрузка ПД: не указан Номер ПД, идентифицированного по 138-И (при отсутствии номера указывается БН): " & pN_GTD)
                    Case 68 : WriteError("Загрузка ПД: дата принятия СПД меньше Даты СПД или Даты представления СПД.")
                    Case 69 : WriteError("Загрузка ПД: не указан ожидаемый срок для ПД с признаком поставки 2: " & pD_OZHID)
                    Case 80 : WriteError("Загрузка ПД: ошибка при добавлении уполномоченного лица Участника ВЭД.")
                    Case 90 : WriteError("Загрузка ПД: ошибка при добавлении уполномоченного лица Банка.")
                    Case 100 : WriteError("Загрузка ПД: ошибка при регистрации события.")
                    Case 120 : WriteError("Загрузка ПД: справка с таким номером уже существует.")
                    Case 130 : WriteError("Загрузка ПД: дублирование порядковых номеров справки и записи в справке.")
                    Case 0 ''Всё вставилось хорошо
                    Case Else : WriteError("Необработанный код возврата процедуры U_SPR_CONFIRM_LOAD_XML_CB: " & lngRet.ToString)
                End Select
            End If
        Catch Exception As Exception
            ' Any failure while opening, executing or reading @RC ends here and returns 1. This
            ' includes a NULL @RC, because Convert.ToInt32 rejects DBNull.
            lngRet = 1
            WriteError("Ошибка при загрузке ПД: " & vbNewLine & Exception.Message.ToString)
        Finally
            ' Runs on every path, including a failed validation where the connection was never
            ' opened; closing an already closed SqlConnection does nothing.
            gConString.Close()
        End Try
        Return lngRet
    End Function
#End Region

#End Region

End Class
End Namespace
