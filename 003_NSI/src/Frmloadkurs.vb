' Loads currency exchange rates from a dBASE file into the database, one row at a time, and shows
' a running log and counts on the form. BtnOpen stores the chosen path in Name_File_kurs, and
' BtnLoad runs ReadFromDbf2. That method reads the file through the Jet OLE DB dBASE driver and
' passes each row to Load_kurs_to_DB, which runs the U_VALUTA_INSERT stored procedure and returns
' a status code. The code decides which counter rises and which log line is written, with
' IsKODInArray and the three ArrayLists keeping one log line per currency code. When done, the
' FrmVALUTA grid may be refreshed.
Option Strict Off
Option Explicit On


Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.IO


Public Class FrmLoadKurs

	Public Sub New()
		MyBase.New()

		'Этот вызов является обязательным для конструктора форм Windows.
		InitializeComponent()

		'Добавьте все инициализирующие действия после вызова InitializeComponent()

	End Sub

	''' <summary>
	''' Full path of the chosen DBF file, set by BtnOpen and read by both loaders; an empty or blank
	''' value makes them stop with a message.
	''' </summary>
	Private Name_File_kurs As String = ""
	''' <summary>
	''' Currency codes already logged as inserted during the current ReadFromDbf2 run; cleared at
	''' the start of each run.
	''' </summary>
	Private idKOD_Insert As New ArrayList
	''' <summary>
	''' Currency codes already logged as updated; IsKODInArray checks this list together with
	''' idKOD_Insert, so a code gets one such log line per run.
	''' </summary>
	Private idKOD_Update As New ArrayList
	''' <summary>
	''' Currency codes already logged as missing from the currency directory (status 20), so each is
	''' reported once per run.
	''' </summary>
	Private idKOD_Error As New ArrayList

	Private Sub BtnLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnLoad.Click
		ReadFromDbf2()
	End Sub

	Private Sub BtnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnOpen.Click

		' The dialog result is not checked, so FileName is taken as it stands after the dialog
		' closes.
		OpFD.ShowDialog()
		Name_File_kurs = OpFD.FileName
		TextBox1.Text = Name_File_kurs

	End Sub

	''' <summary>
	''' Loads the file through a DataAdapter and a DataTable instead of a reader. It logs and counts
	''' each row of dt by status, with no de-duplication of log lines by code, and refreshes the
	''' FrmVALUTA grid without checking the counts.
	''' </summary>
	Function ReadFromDbf()

		'*** Описание Функции ReadFromDbf :
		'*** Назначение : Загрузка курсов из dbf файла
		'*** Ver        : 1.0
		'***_______________________________________________________________________________

		Dim tmpconnection As OleDbConnection
		Dim tmpadapter As OleDbDataAdapter

		Dim dt As New DataTable
		Dim ds As New DataSet
		Dim i As Integer

		Dim Pref As String
		Dim Nname As String
		Dim cntAddRecord As Integer
		Dim RetCode As Integer

		'******************************************************************

		If Name_File_kurs.Trim.Length = 0 Then
			MsgBox("Не выбран файл курсов валют", MsgBoxStyle.Information, Me.Text)
			BtnOpen.Focus()
			Exit Function
		End If

		' The Jet dBASE driver takes the folder as the data source and the file name as the table
		' name in the SELECT.
		Pref = System.IO.Path.GetDirectoryName(Name_File_kurs.Trim)
		Nname = System.IO.Path.GetFileName(Name_File_kurs.Trim)
		' Buttons stay disabled until the load finishes, so a second load or closing the form
		' cannot start mid-run; they are re-enabled after the Try block even when an error was
		' caught.
		BtnOpen.Enabled = False
		BtnLoad.Enabled = False
		BtnExit.Enabled = False

		Try
			'создаем соединение
			tmpconnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
			Pref & ";Extended Properties = DBASE IV")
			tmpadapter = New OleDbDataAdapter("SELECT * FROM " & Nname, tmpconnection)

			tmpadapter.Fill(ds)                     ' заполняем набор данных ds
			LblAll.Text = "Всего записей: "
			LblADD.Text = "Добавлено записей:"
			LblUPDATE.Text = "Обновлено записей:"
			LblERROR.Text = "Отвергнуто записей:"
			LblADD_COUNT.Text = ""
			LblUPDATE_COUNT.Text = ""
			LblERROR_COUNT.Text = ""
			TBProt.Text = ""
			Me.Refresh()

			cntAddRecord = 0
			Dim cntUpDateRecord As Integer = 0
			Dim cntEROORRecord As Integer = 0

			If Nname.Trim.ToUpper = "CURCOURS.DBF" Then
				For i = 0 To dt.Rows.Count - 1                  ' перебираем строки таблицы
					RetCode = Load_kurs_to_DB(dt.Rows(i)("ISO_DIG"), dt.Rows(i)("DAT"), dt.Rows(i)("SCALE"), dt.Rows(i)("CURSE"))
					Select Case RetCode 'Результат. 0 - показатели добавлены, 10 - ошибка добавления, 20 - нет курса в справочнике, 30 - курс обновлен
						Case 0
							TBProt.Text = Now.ToString & "  Информация о курсе валюты " & dt.Rows(i)("ISO_DIG") & " добавлена в базу данных." & Chr(13) & Chr(10) & TBProt.Text
							cntAddRecord = cntAddRecord + 1
						Case 10
							TBProt.Text = Now.ToString & "  Ошибка при добавлении информации." & Chr(13) & Chr(10) & TBProt.Text
							cntEROORRecord = cntEROORRecord + 1
						Case 30
							TBProt.Text = Now.ToString & "  Информация о курсе валюты " & dt.Rows(i)("ISO_DIG") & " обновлена в базе данных." & Chr(13) & Chr(10) & TBProt.Text
							cntUpDateRecord = cntUpDateRecord + 1
						Case 20
							TBProt.Text = Now.ToString & "  Валюты " & dt.Rows(i)("ISO_DIG") & " нет в справочнике валют." & Chr(13) & Chr(10) & TBProt.Text
							cntEROORRecord = cntEROORRecord + 1
					End Select
					TBProt.Refresh()
				Next i
			End If

			LblAll_COUNT.Text = dt.Rows.Count()
			LblADD_COUNT.Text = cntAddRecord.ToString()
			LblUPDATE_COUNT.Text = cntUpDateRecord.ToString()
			LblERROR_COUNT.Text = cntEROORRecord.ToString()
			If UCase(strLastMDIForm) = "FRMVALUTA" Then FrmVALUTA.FillGridVALUTA()

		Catch ex As Exception
			MsgBox("Ошибка при чтении курсов валют из DBF-файла: " & Chr(13) & Chr(10) & ex.ToString, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
		Finally
			tmpconnection.Close()
		End Try

		BtnOpen.Enabled = True
		BtnLoad.Enabled = True
		BtnExit.Enabled = True

	End Function

	Function ReadFromDbf2()
		'*** Описание Функции ReadFromDbf2 :
		'*** Назначение : Загрузка курсов из dbf файла
		'*** Ver        : 1.0
		'***_______________________________________________________________________________

		Dim tmpconnection As OleDbConnection ' Соединение

		Dim ds As New DataSet
		Dim OleDbCommand1 As OleDbCommand
		Dim reader As OleDbDataReader

		Dim Pref As String                                  ' Префикс
		Dim Nname As String                                 ' Имя файла
		Dim cntAllRecord As Integer                         ' Счетчик всех записей
		Dim cntAddRecord As Integer                         ' Счетчик добавленных записей
		Dim cntUpDateRecord As Integer                      ' Счетчик обновленных записей
		Dim cntERROORRecord As Integer                      ' Счетчик отвергнутых записей
		Dim Order As String = ""
		Dim RetCode As Integer

		If Name_File_kurs.Trim.Length = 0 Then
			MsgBox("Не выбран файл курсов валют", MsgBoxStyle.Exclamation, Me.Text)
			BtnOpen.Focus()
			Exit Function
		End If

		Pref = System.IO.Path.GetDirectoryName(Name_File_kurs.Trim)
		Nname = System.IO.Path.GetFileName(Name_File_kurs.Trim)
		' Sorting by ISO_DIG and DAT makes all rows of one currency arrive together in date order;
		' VALUTA.DBF is read in file order.
		If Nname.Trim.ToUpper = "CURCOURS.DBF" Then
			Order = " ORDER BY ISO_DIG, DAT "
		End If

		BtnOpen.Enabled = False
		BtnLoad.Enabled = False
		BtnExit.Enabled = False

		' The per-code lists are reset so that log de-duplication applies only within this run.
		idKOD_Insert.Clear()
		idKOD_Update.Clear()
		idKOD_Error.Clear()
		LblAll.Text = "Всего записей: "
		LblADD.Text = "Добавлено записей:"
		LblUPDATE.Text = "Обновлено записей:"
		LblERROR.Text = "Отвергнуто записей:"
		LblADD_COUNT.Text = ""
		LblAll_COUNT.Text = ""
		LblUPDATE_COUNT.Text = ""
		LblERROR_COUNT.Text = ""
		TBProt.Text = ""
		Me.Refresh()

		cntAddRecord = 0
		cntUpDateRecord = 0
		cntERROORRecord = 0
		cntAllRecord = 0

		Try
			'создаем соединение
			tmpconnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & _
			Pref & ";Extended Properties = DBASE IV")
			' The query runs before the file name is checked, so an unsupported file that cannot
			' be queried ends in the outer Catch, not in the later "cannot be loaded" message.
			OleDbCommand1 = New OleDbCommand("SELECT * FROM " & Nname.Trim.ToUpper & Order, tmpconnection)
			tmpconnection.Open()
			reader = OleDbCommand1.ExecuteReader()

			' The bar shows activity, not progress, because the row count is not known in advance.
			' After 2000 rows the next row resets it to 0, then it increments to 1.
			ProgressBar.Maximum = 2000
			ProgressBar.Value = 0

			Dim i As Integer
			' i is shared by both loops but only one of them ever runs, and it starts at 0 as an
			' unassigned Integer.
			If Nname.Trim.ToUpper = "CURCOURS.DBF" Then
				Do While reader.Read()
					If ProgressBar.Value = ProgressBar.Maximum Then
						'' progress is maxed out set it back to 0 and start again 
						ProgressBar.Value = 0
					End If
					ProgressBar.Value += 1

					RetCode = Load_kurs_to_DB(reader("ISO_DIG"), reader("DAT"), reader("SCALE"), reader("CURSE"))
					Select Case RetCode ' Результат. 0 - показатели добавлены, 10 - ошибка добавления, 20 - нет курса в справочнике, 30 - курс обновлен
						Case 0
							' The log line is written only for the first insert or update of a
							' code, while the counter rises for every row. For example, three
							' inserted rows for one code give one log line and an add count of 3.
							If (IsKODInArray(reader("ISO_DIG"), idKOD_Insert) = False) And (IsKODInArray(reader("ISO_DIG"), idKOD_Update) = False) Then
								idKOD_Insert.Add(reader("ISO_DIG"))
								' Log lines are prepended, so the newest entry is always at the
								' top of TBProt.
								TBProt.Text = Format(Now, "dd.MM.yyyy HH:mm:ss") & "  Информация о курсе валюты " & reader("ISO_DIG") & " загружена в базу данных." & Chr(13) & Chr(10) & TBProt.Text
							End If
							cntAddRecord = cntAddRecord + 1
							LblADD_COUNT.Text = cntAddRecord.ToString()
							LblADD_COUNT.Refresh()
						' Status 10 is logged on every row, with no de-duplication, because it can
						' also come from an exception inside Load_kurs_to_DB.
						Case 10
							TBProt.Text = Format(Now, "dd.MM.yyyy HH:mm:ss") & "  Ошибка при добавлении информации о курсе валюты :" & reader("ISO_DIG") & "." & Chr(13) & Chr(10) & TBProt.Text
							cntERROORRecord = cntERROORRecord + 1
							LblERROR_COUNT.Text = cntERROORRecord.ToString()
							LblERROR_COUNT.Refresh()
						Case 20
							If (IsKODInArray(reader("ISO_DIG"), idKOD_Error) = False) Then
								idKOD_Error.Add(reader("ISO_DIG"))
								TBProt.Text = Format(Now, "dd.MM.yyyy HH:mm:ss") & "  Валюты " & reader("ISO_DIG") & " нет в справочнике валют." & Chr(13) & Chr(10) & TBProt.Text
							End If
							cntERROORRecord = cntERROORRecord + 1
							LblERROR_COUNT.Text = cntERROORRecord.ToString()
							LblERROR_COUNT.Refresh()
						Case 30
							If (IsKODInArray(reader("ISO_DIG"), idKOD_Insert) = False) And (IsKODInArray(reader("ISO_DIG"), idKOD_Update) = False) Then
								idKOD_Update.Add(reader("ISO_DIG"))
								TBProt.Text = Format(Now, "dd.MM.yyyy HH:mm:ss") & "  Информация о курсе валюты " & reader("ISO_DIG") & " загружена в базу данных." & Chr(13) & Chr(10) & TBProt.Text
							End If
							cntUpDateRecord = cntUpDateRecord + 1
							LblUPDATE_COUNT.Text = cntUpDateRecord.ToString()
							LblUPDATE_COUNT.Refresh()
					End Select
					cntAllRecord += 1
					LblAll_COUNT.Text = cntAllRecord.ToString()
					LblAll_COUNT.Refresh()

					i += 1
					' Repainting TBProt only every 100 rows limits redraw cost as the log text
					' grows; the counter labels are still repainted on each row.
					If i = 100 Then
						TBProt.Refresh()
						i = 0
					End If
				Loop
			End If
			If Nname.Trim.ToUpper = "VALUTA.DBF" Then
				' An error inside this loop ends the VALUTA.DBF load with a message; the
				' counts reached so far are still shown.
				Try
					Do While reader.Read()
						If ProgressBar.Value = ProgressBar.Maximum Then
							'' progress is maxed out set it back to 0 and start again 
							ProgressBar.Value = 0
						End If
						ProgressBar.Value += 1

						' VALUTA.DBF has its own column names, which are mapped here onto the same
						' procedure arguments as ISO_DIG, DAT, SCALE and CURSE.
						RetCode = Load_kurs_to_DB(reader("KOD"), reader("DATA"), reader("KOL"), reader("OKURS"))
						Select Case RetCode ' Результат. 0 - показатели добавлены, 10 - ошибка добавления, 20 - нет курса в справочнике, 30 - курс обновлен
							Case 0
								If (IsKODInArray(reader("KOD"), idKOD_Insert) = False) And (IsKODInArray(reader("KOD"), idKOD_Update) = False) Then
									idKOD_Insert.Add(reader("KOD"))
									TBProt.Text = Format(Now, "dd.MM.yyyy HH:mm:ss") & "  Информация о курсе валюты " & reader("KOD") & " загружена в базу данных." & Chr(13) & Chr(10) & TBProt.Text
								End If
								cntAddRecord = cntAddRecord + 1
								LblADD_COUNT.Text = cntAddRecord.ToString()
								LblADD_COUNT.Refresh()
							Case 10
								TBProt.Text = Format(Now, "dd.MM.yyyy HH:mm:ss") & "  Ошибка при добавлении информации о курсе валюты :" & reader("KOD") & "." & Chr(13) & Chr(10) & TBProt.Text
								cntERROORRecord = cntERROORRecord + 1
								LblERROR_COUNT.Text = cntERROORRecord.ToString()
								LblERROR_COUNT.Refresh()
							Case 20
								If (IsKODInArray(reader("KOD"), idKOD_Error) = False) Then
									idKOD_Error.Add(reader("KOD"))
									TBProt.Text = Format(Now, "dd.MM.yyyy HH:mm:ss") & "  Валюты " & reader("KOD") & " нет в справочнике валют." & Chr(13) & Chr(10) & TBProt.Text
								End If
								cntERROORRecord = cntERROORRecord + 1
								LblERROR_COUNT.Text = cntERROORRecord.ToString()
								LblERROR_COUNT.Refresh()
							Case 30
								If (IsKODInArray(reader("KOD"), idKOD_Insert) = False) And (IsKODInArray(reader("KOD"), idKOD_Update) = False) Then
									idKOD_Update.Add(reader("KOD"))
									TBProt.Text = Format(Now, "dd.MM.yyyy HH:mm:ss") & "  Информация о курсе валюты " & reader("KOD") & " загружена в базу данных." & Chr(13) & Chr(10) & TBProt.Text
								End If
								cntUpDateRecord = cntUpDateRecord + 1
								LblUPDATE_COUNT.Text = cntUpDateRecord.ToString()
								LblUPDATE_COUNT.Refresh()
						End Select
						cntAllRecord += 1
						LblAll_COUNT.Text = cntAllRecord.ToString()
						LblAll_COUNT.Refresh()

						i += 1
						If i = 100 Then
							TBProt.Refresh()
							i = 0
						End If
					Loop
				Catch ex As Exception
					MsgBox("Ошибка при чтении курсов валют из DBF-файла: " & Chr(13) & Chr(10) & ex.Message.ToString, MsgBoxStyle.Exclamation, "Сообщение об ошибке")

				End Try
			End If
			' Names other than the two supported files read no rows and only get this message.
			If Nname.Trim.ToUpper = "CURCOURS.DBF" Or Nname.Trim.ToUpper = "VALUTA.DBF" Then

			Else
				MsgBox("Выбранный dbf-файл не может быть загружен." & vbCrLf & "Загрузка курсов валют выполняется из файлов CURCOURS.DBF или VALUTA.DBF", MsgBoxStyle.Exclamation, "Сообщение об ошибке")
			End If

		Catch ex As Exception
			MsgBox("Ошибка при чтении курсов валют из DBF-файла: " & Chr(13) & Chr(10) & ex.Message.ToString, MsgBoxStyle.Exclamation, "Сообщение об ошибке")

		Finally
			' reader is Nothing when the failure happened before ExecuteReader, so it is closed
			' only if it was opened.
			If Not reader Is Nothing Then
				If reader.IsClosed = False Then reader.Close()
			End If
			tmpconnection.Close()
			' Counts are written again here so the labels show final values even after an error
			' ended the loop early.
			LblAll_COUNT.Text = cntAllRecord.ToString()
			LblADD_COUNT.Text = cntAddRecord.ToString()
			LblUPDATE_COUNT.Text = cntUpDateRecord.ToString()
			LblERROR_COUNT.Text = cntERROORRecord.ToString()
			If UCase(strLastMDIForm) = "FRMVALUTA" Then
				' The grid is reloaded only when FrmVALUTA was the last MDI form and at least one
				' row was added or updated.
				If cntAddRecord + cntUpDateRecord > 0 Then FrmVALUTA.FillGridVALUTA()
			End If
		End Try

		' Runs after the Try block, so the form is returned to its idle state on success and on a
		' caught error alike.
		ProgressBar.Value = 0
		BtnOpen.Enabled = True
		BtnLoad.Enabled = True
		BtnExit.Enabled = True
		Beep()

	End Function

	''' <summary>
	''' Linear scan comparing trimmed, upper-cased strings. It keeps scanning after a match, and an
	''' empty list returns False.
	''' </summary>
	Function IsKODInArray(ByVal pKOD As String, ByVal pidKOD As ArrayList) As Boolean
		'*** Описание Функции IsKODInArray :
		'*** Назначение : Поиск значения показателя в массиве
		'*** Ver        : 1.0
		'*** Дата создания 08.08.05
		'***_______________________________________________________________________________
		Dim i As Integer = 0
		Dim blnOut As Boolean = False
		For i = 0 To pidKOD.Count - 1
			If pidKOD.Item(i).ToString().Trim.ToUpper = pKOD.Trim.ToUpper Then blnOut = True
		Next i
		Return blnOut
	End Function

	''' <summary>
	''' Returns the procedure's status code, where 0 means added, 20 means no such currency and 30
	''' means updated. Any exception, including an empty result, shows a message and returns 10, so
	''' the caller counts it as a rejected record.
	''' </summary>
	Function Load_kurs_to_DB(ByVal KOD As String, ByVal DATEK As Date, ByVal KOL As Integer, ByVal OKURS As Decimal) As Integer
		'*** Описание Функции Load_kurs_to_DB :
		'*** Назначение : Загрузка курса в БД
		'*** Ver        : 1.0
		'*** Дата создания 04.08.05
		'***_______________________________________________________________________________
		Dim Ds As New DataSet
		Dim SQLCmd As String
		Dim adapter As SqlClient.SqlDataAdapter

		Try
			' Values go in as parameters of the EXECUTE text rather than being joined into it; @RC
			' is passed as NULL, and the code is read from the RC column of the first returned
			' row.
			SQLCmd = "EXECUTE U_VALUTA_INSERT @KOD      =  @pKOD" & _
			", @DATEK    =  @pDATEK" & _
			", @KOL      = @pKOL" & _
			", @OKURS    = @pOKURS, @RC       =  NULL "

			adapter = New SqlClient.SqlDataAdapter(SQLCmd, gConString)
			adapter.SelectCommand.Parameters.AddWithValue("@pKOD", KOD.Trim)
			' The date is sent as the string produced by FormatDateToSting, not as a Date
			' parameter.
			adapter.SelectCommand.Parameters.AddWithValue("@pDATEK", FormatDateToSting(DATEK))
			adapter.SelectCommand.Parameters.AddWithValue("@pKOL", KOL)
			adapter.SelectCommand.Parameters.AddWithValue("@pOKURS", OKURS)
			adapter.Fill(Ds)
			Return CType(Ds.Tables(0).Rows(0)("RC"), Integer)

		Catch ex As Exception
			MsgBox("Ошибка при выполнении хранимой процедуры U_VALUTA_INSERT: " & Chr(13) & Chr(10) & ex.Message.ToString, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
			Return 10
		Finally
			' gConString is closed after every row, whether the call succeeded or failed.
			gConString.Close()
		End Try
	End Function

	''' <summary>
	''' Only the caption labels and file box are reset here; count labels keep their designer text
	''' until a load starts.
	''' </summary>
	Private Sub FrmLoadKurs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		TextBox1.Text = ""
		LblAll.Text = "Всего записей: "
		LblADD.Text = "Добавлено записей:"
		LblUPDATE.Text = "Обновлено записей:"
		LblERROR.Text = "Отвергнуто записей:"
	End Sub

	Private Sub BtnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnExit.Click

		' Закрываем форму
		Me.Close()

	End Sub

End Class
