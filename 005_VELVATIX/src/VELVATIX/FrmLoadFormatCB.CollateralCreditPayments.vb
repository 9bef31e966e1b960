' Loads collateral, credit and payment records for one passport (PS) into SQL Server through the
' stored procedures U_OBESPECH_LOAD_XML_CB, U_KREDIT_LOAD_XML_CB and U_OPLATA_LOAD_XML_CB. Each
' function builds a SqlCommand on the shared connection gConString and checks its string inputs
' one by one, binding the valid ones. Each failure is logged through WriteError and leaves its
' error code in the function result. The procedure runs only if every check passed, and its @RC
' output then becomes the result: 0 means success, 1 means an exception was caught. gConString
' must be closed on entry, because Open on an already open connection throws; the Finally block
' closes it again on every path.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB
	Inherits System.Windows.Forms.Form
	
	' Идентификаторы резидента и банка
		
	
	Private Function MigrateOBESPECH_to_SQL(ByVal intPS_ID As Integer, ByVal D_Obespech As String, _
	                 ByVal Kod_Obespech As String, ByVal ValObespech As String, _
	                 ByVal SumObespech As String, ByVal ValK As String, _
	                 ByVal SumkObespech As String) As Integer
		
		Dim cmd As SqlCommand
		
		' Код операции: 0 - Ок; иначе - код ошибки
		MigrateOBESPECH_to_SQL = 0
				
		' Any exception from the conversion helpers, parameter binding or the procedure call is
		' handled by the Catch below, and the function then returns 1.
		Try
			
			' Новое Обеспечение
			cmd = New SqlCommand
			cmd.CommandType = CommandType.StoredProcedure
			cmd.CommandText = "U_OBESPECH_LOAD_XML_CB"
			' The command borrows the shared connection rather than owning one, so the Open and
			' Close calls below govern gConString for the whole form.
			cmd.Connection = gConString
			
			' Возвращаемый код
			cmd.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			' Резидент
			cmd.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
			' PS_ID selects the passport the collateral is attached to; the procedure reports code
			' 2 when it does not exist.
			cmd.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))
			
			' Every check below follows the same pattern: a failure overwrites the result and logs
			' a message but does not stop the remaining checks, so all problems are logged and the
			' last failing check decides the code. Example: missing date (170) plus missing
			' currency (190) returns 190.
			If IsNothing(D_Obespech) = True Then
				MigrateOBESPECH_to_SQL = 170
				WriteError("Загрузка Обеспечения: Отсутствует дата предоставления Обеспечения.")
			ElseIf Not CheckSmallDateTime(ConvertDate(D_Obespech.Trim)) Then
				' 320 covers a date that converts but lies outside the smalldatetime range named
				' in the message.
				MigrateOBESPECH_to_SQL = 320
				WriteError("Загрузка Обеспечения: Дата предоставления обеспечения должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_Obespech)
			Else
				' Parameters are added only for valid values; a skipped parameter does no harm
				' because the command is never executed once the result is non-zero.
				cmd.Parameters.Add(New SqlParameter("@D_PRED", ConvertDate(D_Obespech.Trim)))
			End If
			
			' Код вида Обеспечения
			If IsNothing(Kod_Obespech) = True Then
				' Nothing and an all-whitespace string are both treated as missing and share code
				' 180.
				MigrateOBESPECH_to_SQL = 180
				WriteError("Загрузка Обеспечения: Отсутствует код вида Обеспечения.")
			ElseIf (Kod_Obespech.Trim.Length = 0) Then
				MigrateOBESPECH_to_SQL = 180
				WriteError("Загрузка Обеспечения: Отсутствует код вида Обеспечения.")
			Else
				cmd.Parameters.Add(New SqlParameter("@KODOB", Kod_Obespech.Trim))
			End If
			
			' Кода валюты Обеспечения
			If IsNothing(ValObespech) = True Then
				MigrateOBESPECH_to_SQL = 190
				WriteError("Загрузка Обеспечения: Отсутствует код валюты Обеспечения.")
			ElseIf (ValObespech.Trim.Length = 0) Then
				MigrateOBESPECH_to_SQL = 190
				WriteError("Загрузка Обеспечения: Отсутствует код валюты Обеспечения.")
			Else
				cmd.Parameters.Add(New SqlParameter("@VALP", ValObespech.Trim))
			End If

			' Код валюты цены контракта
			If IsNothing(ValK) = True Then
				MigrateOBESPECH_to_SQL = 191
				WriteError("Загрузка Обеспечения: Отсутствует код валюты цены контракта.")
			ElseIf (ValK.Trim.Length = 0) Then
				MigrateOBESPECH_to_SQL = 191
				WriteError("Загрузка Обеспечения: Отсутствует код валюты цены контракта.")
			Else
				cmd.Parameters.Add(New SqlParameter("@VALK", ValK.Trim))
			End If
			
			' Sum
			If IsNothing(SumObespech) = True Then
				MigrateOBESPECH_to_SQL = 200
				WriteError("Загрузка Обеспечения: Отсутствует сумма Обеспечения.")
			ElseIf (SumObespech.Trim.Length = 0) Then
				MigrateOBESPECH_to_SQL = 200
				WriteError("Загрузка Обеспечения: Отсутствует сумма Обеспечения.")
			Else
				' Sums are bound as whatever FormatSumForSQL returns for the trimmed text, not as
				' the raw input.
				cmd.Parameters.Add(New SqlParameter("@SUMP", FormatSumForSQL(SumObespech.Trim)))
			End If

			' SumK
			If IsNothing(SumkObespech) = True Then
				MigrateOBESPECH_to_SQL = 210
				WriteError("Загрузка Обеспечения: Отсутствует сумма Обеспечения в валюте цены контракта.")
			ElseIf (SumkObespech.Trim.Length = 0) Then
				MigrateOBESPECH_to_SQL = 210
				WriteError("Загрузка Обеспечения: Отсутствует сумма Обеспечения в валюте цены контракта.")
			Else
				cmd.Parameters.Add(New SqlParameter("@SUMK", FormatSumForSQL(SumkObespech.Trim)))
			End If
									
			' Kurs
			cmd.Parameters.Add(New SqlParameter("@KKURS", DBNull.Value))
						
			' The current application user is passed so the procedure can attribute the change.
			cmd.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))
						
			' Zero here means no validation check failed, so only a fully valid record reaches the
			' database.
			If MigrateOBESPECH_to_SQL = 0 Then
				
				' The connection is opened only now, just before execution, so validation failures
				' never open it.
				gConString.Open()
				cmd.ExecuteNonQuery()
				
				' The @RC output replaces the validation result: 0 is success and any other value
				' is a procedure error code.
				MigrateOBESPECH_to_SQL = CInt(cmd.Parameters("@RC").Value)
				
				' Known codes get a specific message, 0 is silent, and any other code is logged
				' with its number so unexpected returns still show up.
				Select Case MigrateOBESPECH_to_SQL
					Case 2
						WriteError("Загрузка Обеспечения: ПС не найден.")
					Case 10
						WriteError("Загрузка Обеспечения: ошибка при загрузке.")
					Case 20
						WriteError("Загрузка Обеспечения: ошибка вычисления интендификатора Обеспечения.")
					Case 40
						WriteError("Загрузка Обеспечения: код валюты Обеспечения отсутствует в справочнике: " & ValObespech)
					Case 41
						WriteError("Загрузка Обеспечения: код валюты цены контракта отсутствует в справочнике: " & ValK)
					Case 310
						WriteError("Загрузка Обеспечения: код вида Обеспечения отсутствует в справочнике: " & Kod_Obespech)
					Case 100
						WriteError("Загрузка Обеспечения: ошибка при регистрации события.")
					Case 0
					Case Else
						WriteError("Необработанный код возврата процедуры U_OBESPECH_LOAD_XML_CB: " & MigrateOBESPECH_to_SQL.ToString())
				End Select
			End If

		Catch excep As Exception
			' 1 marks an exception; none of the validation codes in this function is 1.
			MigrateOBESPECH_to_SQL = 1
			WriteError("Ошибка при загрузке Обеспечения: " & Chr(13) & Chr(10) & excep.Message.ToString)
		Finally
			' Runs on every path, including validation failures where Open was never called;
			' closing an already closed SqlConnection has no effect.
			gConString.Close()
		End Try
		
	End Function
	
	''' <summary>
	''' Four values are required (calculation date, start date, sum, contract currency). Reserve
	''' sum, reserve date, ruble debt and the violation flag are optional and are sent as NULL when
	''' absent.
	''' </summary>
	Private Function MigrateKREDIT_to_SQL(ByVal intPS_ID As Integer, _
                 ByVal D_RKredit As String, _
                 ByVal D_Kredit As String, ByVal ValkKredit As String, _
                 ByVal SumKredit As String, ByVal RezKredit As String, _
                 ByVal D_Rez_Kredit As String, ByVal ZadolRub As String, _
                 ByVal Narush As String) As Integer
		
		Dim cmd As SqlCommand
		
		' Код операции: 0 - Ок; иначе - код ошибки
		MigrateKREDIT_to_SQL = 0
						
		Try
			
			' Новый Кредит
			cmd = New SqlCommand
			cmd.CommandType = CommandType.StoredProcedure
			cmd.CommandText = "U_KREDIT_LOAD_XML_CB"
			cmd.Connection = gConString
			
			' Возвращаемый код
			cmd.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			' Резидент
			cmd.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
			cmd.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))

			' D_CALC
			If IsNothing(D_RKredit) = True Then
				MigrateKREDIT_to_SQL = 170
				WriteError("Загрузка Кредита: Отсутствует дата расчёта.")
			ElseIf Not CheckSmallDateTime(ConvertDate(D_RKredit)) Then
				' In this function 200 and 210 mean an out-of-range calculation or start date,
				' whereas in the collateral loader the same numbers mean missing sums.
				MigrateKREDIT_to_SQL = 200
				WriteError("Загрузка Кредита: Дата расчета должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_RKredit)
			Else
				cmd.Parameters.Add(New SqlParameter("@D_CALC", ConvertDate(D_RKredit.Trim())))
			End If
			
			' D_BEG
			If IsNothing(D_Kredit) = True Then
				' A missing start date gives 180; a start date outside the range gives 210.
				MigrateKREDIT_to_SQL = 180
				WriteError("Загрузка Кредита: Отсутствует дата возникновения обязательств.")
			ElseIf Not CheckSmallDateTime(ConvertDate(D_Kredit.Trim())) Then
				MigrateKREDIT_to_SQL = 210
				WriteError("Загрузка Кредита: Дата возникновения обязательств должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_Kredit)
			Else
				cmd.Parameters.Add(New SqlParameter("@D_BEG", ConvertDate(D_Kredit.Trim())))
			End If

			' SUMK
			If IsNothing(SumKredit) = True Then
				MigrateKREDIT_to_SQL = 190
				WriteError("Загрузка Кредита: Отсутствует сумма обязательств в валюте цены контракта.")
			ElseIf (SumKredit.Trim.Length = 0) Then
				MigrateKREDIT_to_SQL = 190
				WriteError("Загрузка Кредита: Отсутствует сумма обязательств в валюте цены контракта.")
			Else
				cmd.Parameters.Add(New SqlParameter("@SUMK", FormatSumForSQL(SumKredit.Trim)))
			End If
			
			' VALK
			If IsNothing(ValkKredit) = True Then
				MigrateKREDIT_to_SQL = 191
				WriteError("Загрузка Кредита: Отсутствует код валюты цены контракта.")
			ElseIf (ValkKredit.Trim.Length = 0) Then
				MigrateKREDIT_to_SQL = 191
				WriteError("Загрузка Кредита: Отсутствует код валюты цены контракта.")
			Else
				cmd.Parameters.Add(New SqlParameter("@VALK", ValkKredit.Trim))
			End If
			
			' SUMK_RESERV
			If IsNothing(RezKredit) = True Then
				' Optional values are sent as DBNull.Value rather than omitted, so the procedure
				' always receives the parameter, with NULL meaning "not given".
				cmd.Parameters.Add(New SqlParameter("@SUMK_RESERV", DBNull.Value))
			ElseIf (RezKredit.Trim.Length = 0) Then
				cmd.Parameters.Add(New SqlParameter("@SUMK_RESERV", DBNull.Value))
			Else
				cmd.Parameters.Add(New SqlParameter("@SUMK_RESERV", FormatSumForSQL(RezKredit.Trim)))
			End If

			' D_RESERV
			If IsNothing(D_Rez_Kredit) = True Then
				' Only Nothing yields NULL here; every other value goes through the range check,
				' and an out-of-range reserve date fails with 220.
				cmd.Parameters.Add(New SqlParameter("@D_RESERV", DBNull.Value))
			ElseIf Not CheckSmallDateTime(ConvertDate(D_Rez_Kredit)) Then
				MigrateKREDIT_to_SQL = 220
				WriteError("Загрузка Кредита: Расчётная дата резервирования должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_Rez_Kredit)
			Else
				cmd.Parameters.Add(New SqlParameter("@D_RESERV", ConvertDate(D_Rez_Kredit.Trim())))
			End If
			
			' SUM_RUB_DOLG
			If IsNothing(ZadolRub) = True Then
				cmd.Parameters.Add(New SqlParameter("@SUM_RUB_DOLG", DBNull.Value))
			ElseIf (ZadolRub.Trim.Length = 0) Then
				cmd.Parameters.Add(New SqlParameter("@SUM_RUB_DOLG", DBNull.Value))
			Else
				cmd.Parameters.Add(New SqlParameter("@SUM_RUB_DOLG", FormatSumForSQL(ZadolRub.Trim)))
			End If
				
			' NARUSH
			If IsNothing(Narush) = True Then
				cmd.Parameters.Add(New SqlParameter("@NARUSH", DBNull.Value))
			ElseIf (Narush.Trim.Length = 0) Then
				cmd.Parameters.Add(New SqlParameter("@NARUSH", DBNull.Value))
			Else
				' Convert.ToInt32 throws a FormatException on non-numeric text such as "x"; the
				' Catch turns that into result 1.
				cmd.Parameters.Add(New SqlParameter("@NARUSH", Convert.ToInt32(Narush.Trim)))
			End If

			cmd.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))
						
			If MigrateKREDIT_to_SQL = 0 Then
				
				gConString.Open()
				cmd.ExecuteNonQuery()
				
				MigrateKREDIT_to_SQL = CInt(cmd.Parameters("@RC").Value)
				
				' Code 40 here refers to the contract currency, because the credit record carries
				' no other currency.
				Select Case MigrateKREDIT_to_SQL
					Case 2
						WriteError("Загрузка Кредита: ПС не найден.")
					Case 10
						WriteError("Загрузка Кредита: ошибка при загрузке.")
					Case 20
						WriteError("Загрузка Кредита: ошибка вычисления интендификатора Кредита.")
					Case 40
						WriteError("Загрузка Кредита: код валюты цены контракта отсутствует в справочнике: " & ValkKredit)
					Case 100
						WriteError("Загрузка Кредита: ошибка при регистрации события.")
					Case 0
					Case Else
						WriteError("Необработанный код возврата процедуры U_KREDIT_LOAD_XML_CB: " & MigrateKREDIT_to_SQL.ToString())
				End Select
				
			End If

		Catch excep As Exception
			' Same meaning as in the collateral loader: 1 marks an exception, not a procedure
			' code.
			MigrateKREDIT_to_SQL = 1
			WriteError("Ошибка при загрузке Кредита: " & Chr(13) & Chr(10) & excep.Message.ToString)
		Finally
			gConString.Close()
		End Try
		
	End Function
	
	''' <summary>
	''' Unlike the other two loaders, most parameters are bound through the
	''' MakeParameter*_FromString helpers, which add the parameter to cmd themselves and return a
	''' status; the calls here treat 1, or any non-zero value, as a missing value.
	''' </summary>
	Private Function MigrateOPLATA_to_SQL(ByVal intPS_ID As Integer, _
			ByVal NameIn_PartKredit As String, ByVal KStrIn_PartKredit As String, _
			ByVal Valk As String, ByVal D_Plat As String, _
			ByVal Direct_Plat As String, ByVal KodopPlat As String, _
			ByVal ValPlat As String, ByVal SumPlat As String, _
			ByVal SumValk As String, ByVal KodsBank As String, _
			ByVal PrOutSide As String, ByVal PrimPlat As String) As Integer
		
		Dim cmd As SqlCommand
		
		' Код операции: 0 - Ок; иначе - код ошибки
		Dim R As Integer = 0
		' R only holds helper statuses; the function result is still what the caller receives.
		MigrateOPLATA_to_SQL = 0
				
		Try
			
			' Новый Платёж
			cmd = New SqlCommand
			cmd.CommandType = CommandType.StoredProcedure
			cmd.CommandText = "U_OPLATA_LOAD_XML_CB"
			cmd.Connection = gConString
			
			' Возвращаемый код
			cmd.Parameters.Add(New SqlParameter("@RC", SqlDbType.Int, 4, ParameterDirection.Output, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
			' Резидент
			cmd.Parameters.Add(New SqlParameter("@RESIDENT_ID", RESIDENT_ID))
			' Only the payment procedure receives BANK_ID in addition to RESIDENT_ID.
			cmd.Parameters.Add(New SqlParameter("@BANK_ID", BANK_ID))
			
			cmd.Parameters.Add(New SqlParameter("@PS_ID", intPS_ID))
			
			'ИностранныйКонтрагент.Наименование
			R = MakeParameterString_FromString(cmd, "@IN_PART__NAMEP", NameIn_PartKredit, True, False, 0)
			' Only status 1 is mapped to the missing-name error 190; the counterpart checks use
			' the low codes 190 and 200, while the other payment checks use the 1190 to 1280
			' range.
			If R = 1 Then
				MigrateOPLATA_to_SQL = 190
				WriteError("Загрузка Платежа: Отсутствует наименование Иностранного Контрагента.")
			End If
			
			R = MakeParameterString_FromString(cmd, "@IN_PART__KODS", KStrIn_PartKredit, True, False, 0)
			If R = 1 Then
				MigrateOPLATA_to_SQL = 200
				WriteError("Загрузка Платежа: Отсутствует код страны Иностранного Контрагента.")
			End If
			
			' Направление платежа (1 - внесение инвалюты на БС; 2 - списание инвалюты с БС.)
			If IsNothing(Direct_Plat) = True Then
				' Nothing and blank give 1210; only the trimmed strings "1" and "2" are accepted,
				' so a value such as "3" gives 1220.
				MigrateOPLATA_to_SQL = 1210
				WriteError("Загрузка Платежа: Отсутствует направление Платежа.")
			ElseIf Direct_Plat.ToString.Trim.Length = 0 Then
				MigrateOPLATA_to_SQL = 1210
				WriteError("Загрузка Платежа: Отсутствует направление Платежа.")
			ElseIf Direct_Plat.ToString.Trim = "1" Or Direct_Plat.ToString.Trim = "2" Then
				cmd.Parameters.Add(New SqlParameter("@DIRECTION", Direct_Plat.ToString.Trim))
			Else
				MigrateOPLATA_to_SQL = 1220
				WriteError("Загрузка Платежа: Неверное направление платежа: " & Direct_Plat)
			End If
						
			' КодОперации
			If MakeParameterString_FromString(cmd, "@KODOP", KodopPlat, True, False, 5) <> 0 Then
				' Any non-zero status from the helper counts as a missing operation code.
				MigrateOPLATA_to_SQL = 1230
				WriteError("Загрузка Платежа: Отсутствует код вида валютной операции.")
			End If
			
			' ВалютаПлатежа
			If MakeParameterString_FromString(cmd, "@VALP", ValPlat, True, False, 0) <> 0 Then
				MigrateOPLATA_to_SQL = 1190
				WriteError("Загрузка Платежа: Отсутствует код валюты платежа.")
			End If
			
			' СуммаВалютыПлатежа
			R = MakeParameterDecimal_FromString(cmd, "@SUMP", SumPlat, True)
			' The decimal helper's status 1 means the payment sum is absent.
			If R = 1 Then
				MigrateOPLATA_to_SQL = 1240
				WriteError("Загрузка Платежа: Отсутствует cумма платежа.")
			End If
			
			' ВалютаКонтракта
			If MakeParameterString_FromString(cmd, "@VALK", Valk, True, False, 0) <> 0 Then
				MigrateOPLATA_to_SQL = 1200
				WriteError("Загрузка Платежа: Отсутствует код валюты контракта (кредитного договора).")
			End If
			
			' СуммаВалютыКонтракта
			R = MakeParameterDecimal_FromString(cmd, "@SUMK", SumValk, True)
			If R = 1 Then
				MigrateOPLATA_to_SQL = 1250
				WriteError("Загрузка Платежа: Отсутствует cумма в валюте цены контракта (кредитного договора).")
			End If
			
			' КодВалютыКорресп.счёта. Для загрузки Платежей не используется, т.к. загрузка Лиц, осуществляющих перевод не предусматривается. соответственно, и связанные с ними БС передаваться также не будут.
			cmd.Parameters.Add(New SqlParameter("@KKURS", DBNull.Value))
			
			' СтранаБанка-Получателья - КодСтраны.
			If MakeParameterString_FromString(cmd, "@KODS", KodsBank, True, False, 0) <> 0 Then
				MigrateOPLATA_to_SQL = 1260
				WriteError("Загрузка Платежа: Отсутствует код страны банка-получателя (отправителя) платежа.")
			End If
			
			' The date helper reports 1 for missing, 2 for a date later than today and 3 for a
			' date outside the range; each status has its own error code.
			R = MakeParameterSmallDateTime_FromString(cmd, "@D_REFER", D_Plat, True, True)
			Select Case R
				Case 1
					MigrateOPLATA_to_SQL = 1270
					WriteError("Загрузка Платежа: Отсутствует дата платежа.")
				Case 2
					MigrateOPLATA_to_SQL = 1275
					WriteError("Загрузка Платежа: Дата платежа больше текущей системной даты.")
				Case 3
					MigrateOPLATA_to_SQL = 1280
					WriteError("Загрузка Платежа: Дата платежа должна входить в диапазон дат от 01.01.1900 г. до 06.06.2079 г.: " & D_Plat)
			End Select
						
			' Признак
			If IsNothing(PrOutSide) = True Then
				' The flag is sent as NULL when absent; any non-blank input, whatever its content,
				' is sent as "N".
				cmd.Parameters.Add(New SqlParameter("@PRIZ_OUT", DBNull.Value))
			ElseIf (PrOutSide.Trim.Length = 0) Then
				cmd.Parameters.Add(New SqlParameter("@PRIZ_OUT", DBNull.Value))
			Else
				cmd.Parameters.Add(New SqlParameter("@PRIZ_OUT", "N"))
			End If
						
			' Примечание
			MakeParameterString_FromString(cmd, "@PRIM", PrimPlat, False, False, 500)
						
			' Загрузка Типа ВО - основные типы подставляются авто. Статус последующих типов неизвестен.
			If Not IsNothing(KodopPlat) AndAlso KodopPlat.ToString.Trim.Length = 7 AndAlso (KodopPlat.ToString.Trim.Substring(0, 5) = "35010" Or KodopPlat.ToString.Trim.Substring(0, 5) = "35020") Then
				MakeParameterString_FromString(cmd, "@TYPE", KodopPlat.ToString.Trim.Substring(6, 1), False, False, 0)
			Else
				cmd.Parameters.Add(New SqlParameter("@TYPE", DBNull.Value))
			End If

			cmd.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName))

			' The procedure runs only when no check above set an error code.
			If MigrateOPLATA_to_SQL = 0 Then

				gConString.Open()
				cmd.ExecuteNonQuery()

				' Payment return codes also cover the foreign counterpart (71 to 73) and a
				' duplicate payment number (130), which the other loaders do not report.
				MigrateOPLATA_to_SQL = CInt(cmd.Parameters("@RC").Value)

				Select Case MigrateOPLATA_to_SQL
					Case 2
						WriteError("Загрузка Платежа: ПС не найден.")
					Case 10
						WriteError("Загрузка Платежа: ошибка при загрузке.")
					Case 20
						WriteError("Загрузка Платежа: ошибка вычисления идентификатора Платежа.")
					Case 40
						WriteError("Загрузка Платежа: код валюты Платежа отсутствует в справочнике: " & ValPlat)
					Case 45
						WriteError("Загрузка Платежа: код валюты цены контракта (договора) отсутствует в справочнике: " & Valk)
					Case 46
						WriteError("Загрузка Платежа: код валюты корреспондентского счёта отсутствует в справочнике.")
					Case 47
						WriteError("Загрузка Платежа: Код валюты цены контракта (договора) не соответствует коду валюты, указанному в контракте (договоре): " & Valk)
					Case 50
						WriteError("Загрузка Платежа: код вида валютной операции отсутствует в справочнике: " & KodopPlat)
					Case 51
						WriteError("Загрузка Платежа: код вида работ, услуг, результатов интеллектуальной деятельности отсутствует в справочнике.")
					Case 56
						WriteError("Загрузка Платежа: ПС не найден в базе данных.")
					Case 57
						WriteError("Загрузка Платежа: ссылка Платежа одновременно и на Договор и на ПС недопустима.")
					Case 71
						WriteError("Загрузка Платежа: код страны Иностранного контрагента отсутствует в справочнике: " & KStrIn_PartKredit)
					Case 72
						WriteError("Загрузка Платежа: ошибка при вычислении идентификатора Иностранного контрагента.")
					Case 73
						WriteError("Загрузка Платежа: ошибка при добавлении Иностранного контрагента.")
					Case 90
						WriteError("Загрузка Платежа: код страны банка-получателя (отправителя) платежа отсутствует в справочнике: " & KodsBank)
					Case 95
						WriteError("Загрузка Платежа: код страны банка-нерезидента отсутствует в справочнике.")
					Case 100
						WriteError("Загрузка Платежа: ошибка при регистрации события.")
					Case 130
						WriteError("Загрузка Платежа: дублирование порядкового номера Платежа.")
					Case 0
					Case Else
						WriteError("Необработанный код возврата процедуры U_OPLATA_LOAD_XML_CB: " & MigrateOPLATA_to_SQL.ToString())
				End Select

			End If

		Catch excep As Exception
			' 1 marks an exception, so the caller can tell it apart from the payment validation
			' codes, which all start at 190.
			MigrateOPLATA_to_SQL = 1
			WriteError("Ошибка при загрузке Платежа: " & Chr(13) & Chr(10) & excep.Message.ToString)
		Finally
			' Runs even when the record failed validation and the connection was never opened.
			gConString.Close()
		End Try

	End Function
	
End Class
End Namespace
