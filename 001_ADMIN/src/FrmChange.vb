''' <summary>
''' Manages application users: it lists users from the database, loads one into editable fields, and
''' saves it back as a new or changed record through stored procedures on the shared connection
''' gConString. The user list drives the form. Entry 0 is the new-user placeholder, and any other
''' entry is loaded by GetUserRekvizit. The save button's caption records whether the next save adds
''' or edits. For the USER and AUDIT roles, a grid of foreign-trade participants with a Boolean
''' access column is shown, and its checked rows are written as the user's access links after the
''' user record itself is saved. The form is hidden instead of closed, and its lists and fields are
''' reset each time it becomes visible.
''' </summary>
Public Class FrmChange

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	''' <summary>
	''' Set from the loaded record (True when BLK_FLAG is not NULL) and again from the checkbox
	''' after a save. BLK_REBLK reads it to lock or unlock the editable fields.
	''' </summary>
	Public FlagBLK As Boolean = False ' false - пользователь не удален, true - пользователь удален
	''' <summary>
	''' Row count of the last participants load. Every loop over the grid rows and the enabling of
	''' the select-all buttons is bounded by it. It is zeroed before each query, so a failed load
	''' leaves 0 and those loops do nothing.
	''' </summary>
	Dim intCountUserResidents As Integer = 0


	''' <summary>
	''' Runs on every visibility change but returns at once when the form is being hidden. Since
	''' Closing only hides the form, this is where each reopening resets the role list, the users,
	''' the participants grid and the fields to the add-new state. The order of the three role items
	''' sets the index mapping (0 ADMIN, 1 USER, 2 AUDIT) that the rest of the form relies on.
	''' </summary>
	Private Sub FrmChange_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		If Not Me.Visible Then Exit Sub
		cmbROLE.Enabled = True
		cmbROLE.Items.Clear()
		cmbROLE.Items.Add("Администратор Пользователей")
		cmbROLE.Items.Add("Пользователь")
		cmbROLE.Items.Add("Пользователь (только просмотр)")
		ChBBLK.Checked = False

		FillListUsers("")
		FillListResidents("")

		tbUSER_PW.Text = ""
		tbUSER_PW.Enabled = True

		tbUSER_PW_CONFIRM.Text = ""
		tbUSER_PW_CONFIRM.Enabled = True

		tbFIO.Text = ""
		tbFIO.Enabled = True

		btnSave.Text = "Добавить"
		' Save stays disabled until something is chosen in the user list.
		btnSave.Enabled = False

		btnSQLServer.Enabled = False

		HidePanelUserResidents()
	End Sub

	''' <summary>
	''' Reloads the user list from U_USERS_SELECT, with the new-user placeholder always at index 0
	''' ahead of the ids. When pUSER_ID is given, that entry is selected; FindStringExact yields -1
	''' when it is absent, leaving nothing selected. When pUSER_ID is empty, the fields are cleared
	''' and the selection is removed.
	''' </summary>
	Private Sub FillListUsers(ByVal pUSER_ID As String)
		Dim SqlDtAd As SqlClient.SqlDataAdapter
		Dim dsList As New DataSet()
		Dim intIT As Integer

		cmbUSER_ID.Text = ""
		cmbUSER_ID.Items.Clear()
		cmbUSER_ID.Items.Add("<Новый Пользователь>")

		Try
			' The connection is opened explicitly here; the other loads leave it to the data
			' adapter. The Finally block closes it whether or not the query succeeds.
			gConString.Open()
			SqlDtAd = New SqlClient.SqlDataAdapter("EXECUTE U_USERS_SELECT", gConString)
			SqlDtAd.Fill(dsList)

			For intIT = 0 To dsList.Tables(0).Rows.Count - 1
				cmbUSER_ID.Items.Add(dsList.Tables(0).Rows(intIT).Item("USER_ID"))
			Next
			gConString.Close()

		Catch ex As Exception

			MsgError("Ошибка при выполнении хранимой процедуры U_USERS_SELECT: " & vbCrLf & ex.Message.ToString, Me.Text)
			' On failure the selection step below is skipped, so the list holds only the
			' placeholder.
			Exit Sub
		Finally
			gConString.Close()
		End Try

		If pUSER_ID.Trim.Length > 0 Then
			cmbUSER_ID.SelectedIndex = cmbUSER_ID.FindStringExact(pUSER_ID.Trim)
		Else
			ClsUserRekvizit()
			cmbUSER_ID.SelectedIndex = -1
		End If

		cmbUSER_ID.Focus()
	End Sub

	''' <summary>
	''' Loads the participants grid for a user and rebuilds its column styles. An empty id is sent
	''' as NULL. Styles are added in the result set's column order, so FLAG_ACCESS and RESIDENT_ID
	''' must come first and second: other code reads grid column 0 as the access flag and column 1
	''' as the resident id.
	''' </summary>
	Private Sub FillListResidents(ByVal pUSER_ID As String)
		Dim SqlDtAd As SqlClient.SqlDataAdapter
		Dim dsList As New DataSet()
		Dim intIT As Integer

		intCountUserResidents = 0

		Try
			SqlDtAd = New SqlClient.SqlDataAdapter("EXECUTE U_USERS_RESIDENTS_SELECT " & " @USER_ID = @pUSER_ID", gConString)
			SqlDtAd.SelectCommand.Parameters.AddWithValue("@pUSER_ID", IIf(pUSER_ID.Trim.Length = 0, DBNull.Value, pUSER_ID.Trim))
			SqlDtAd.Fill(dsList, "U_USERS_RESIDENTS")

			' Stored before the styles are built so the button and loop logic below and in other
			' methods use this load's size.
			intCountUserResidents = dsList.Tables(0).Rows.Count

			grdUSERS_BANKS.TableStyles.Clear()
			grdUSERS_BANKS.DataSource = dsList
			grdUSERS_BANKS.DataMember = "U_USERS_RESIDENTS"

			Dim TS As New DataGridTableStyle()
			TS.AllowSorting = True
			TS.ReadOnly = True
			TS.ColumnHeadersVisible = False
			TS.MappingName = "U_USERS_RESIDENTS"
			TS.RowHeadersVisible = True
			TS.HeaderFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
			TS.AlternatingBackColor = System.Drawing.Color.LightGray
			TS.BackColor = System.Drawing.Color.WhiteSmoke
			TS.PreferredRowHeight = 19
			Dim TB As DataGridTextBoxColumn
			Dim BC As DataGridBoolColumn

			For intIT = 0 To dsList.Tables(0).Columns.Count - 1
				TB = New DataGridTextBoxColumn
				BC = New DataGridBoolColumn
				TB.ReadOnly = True
				TB.NullText = ""
				TB.Alignment = HorizontalAlignment.Left
				BC.ReadOnly = True
				BC.NullText = ""
				BC.Alignment = HorizontalAlignment.Center
				BC.AllowNull = False
				Select Case Trim(dsList.Tables(0).Columns(intIT).ColumnName)
					Case "FLAG_ACCESS"
						BC.HeaderText = ""
						BC.MappingName = "FLAG_ACCESS"
						BC.Width = 30
						TS.GridColumnStyles.Add(BC)
					Case "RESIDENT_ID"
						TB.HeaderText = ""
						TB.MappingName = "RESIDENT_ID"
						' Width 0 keeps the resident id in the grid, where the save code reads it,
						' without showing it.
						TB.Width = 0
						TS.GridColumnStyles.Add(TB)
					Case "NAMER"
						TB.HeaderText = "Наименование Участника ВЭД"
						TB.MappingName = "NAMER"
						TB.Width = 250
						TS.GridColumnStyles.Add(TB)
					Case "INN"
						TB.HeaderText = "Идентификационный номер налогоплательщика (ИНН)"
						TB.MappingName = "INN"
						TB.Width = 200
						TS.GridColumnStyles.Add(TB)
					Case "NAMER_S"
						TB.HeaderText = "Сокращённое наименование Участника ВЭД"
						TB.MappingName = "NAMER_S"
						TB.Width = 200
						TS.GridColumnStyles.Add(TB)
				End Select
			Next

			grdUSERS_BANKS.TableStyles.Clear()
			grdUSERS_BANKS.TableStyles.Add(TS)

			If intCountUserResidents > 0 Then
				btnSelectAll.Enabled = True
				btnUnSelectAll.Enabled = True
				grdUSERS_BANKS.Select(0)
			Else
				btnSelectAll.Enabled = False
				btnUnSelectAll.Enabled = False
			End If

		Catch ex As Exception

			MsgError("Ошибка при выполнении хранимой процедуры U_USERS_RESIDENTS_SELECT: " & vbCrLf & ex.Message.ToString, Me.Text)
			Exit Sub
		Finally
			gConString.Close()
		End Try
	End Sub

	''' <summary>
	''' Index 0 switches to add mode. The combo becomes editable so a new id can be typed, and the
	''' grid is reloaded with no user. Any other index switches to edit mode. The combo becomes a
	''' fixed list so the loaded id cannot be retyped, and the user's details are loaded.
	''' </summary>
	Private Sub cmbUSER_ID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUSER_ID.SelectedIndexChanged
		btnSave.Enabled = True
		If cmbUSER_ID.SelectedIndex = 0 Then
			cmbUSER_ID.DropDownStyle = ComboBoxStyle.DropDown
			cmbUSER_ID.Text = ""

			tbUSER_PW.Enabled = True
			tbUSER_PW.Text = ""
			tbUSER_PW_CONFIRM.Enabled = True
			tbUSER_PW_CONFIRM.Text = ""
			cmbROLE.Enabled = True
			cmbROLE.SelectedIndex = -1
			tbFIO.Enabled = True
			tbFIO.Text = ""

			btnSave.Text = "Добавить"

			btnSQLServer.Enabled = False

			FillListResidents("")
		Else
			cmbUSER_ID.DropDownStyle = ComboBoxStyle.DropDownList
			GetUserRekvizit(Trim(cmbUSER_ID.SelectedItem))

			btnSave.Text = "Изменить"

			btnSQLServer.Enabled = True
		End If

	End Sub

	''' <summary>
	''' Fills the fields from U_USERS_SELECT_BY_ID. If the user is no longer found, the user list is
	''' reloaded, which returns the form to its cleared state. The role picks the grid visibility,
	''' the grid is refilled for this user, and the block flag then locks or unlocks the fields.
	''' </summary>
	Private Sub GetUserRekvizit(ByVal strUSER_ID As String)
		Dim SqlDtAd As SqlClient.SqlDataAdapter
		Dim dsList As New DataSet()
		Dim blkflag As Object

		Try
			SqlDtAd = New SqlClient.SqlDataAdapter("EXECUTE U_USERS_SELECT_BY_ID " & " @USER_ID = @pUSER_ID", gConString)
			SqlDtAd.SelectCommand.Parameters.AddWithValue("@pUSER_ID", strUSER_ID & "")
			SqlDtAd.Fill(dsList, "U_USER")

			If dsList.Tables(0).Rows.Count = 0 Then
				MsgBox("Информация о Пользователе не найдена в базе данных.", vbOKOnly + vbInformation, Me.Text)
				FillListUsers("")
				Exit Sub
			End If

			With dsList.Tables(0).Rows(0)
				tbFIO.Text = Trim(.Item("NAME"))

				tbUSER_PW.Text = Trim(.Item("USER_PW"))
				If tbUSER_PW.Text.Trim.Length = 0 Then
					' A blank stored password is shown as six spaces in both boxes. Saving trims
					' it, so an untouched blank password goes back as an empty string. For
					' example, "" becomes six spaces, the boxes match, and "" is saved.
					tbUSER_PW.Text = Space(6)
				End If
				tbUSER_PW_CONFIRM.Text = tbUSER_PW.Text

				' A role value other than the three known ones leaves no role selected, so the
				' check before saving will demand a choice.
				Select Case .Item("ROLE")
					Case "ADMIN"
						cmbROLE.SelectedIndex = 0
						HidePanelUserResidents()
					Case "USER"
						cmbROLE.SelectedIndex = 1
						ShowPanelUserResidents()
					Case "AUDIT"
						cmbROLE.SelectedIndex = 2
						ShowPanelUserResidents()
					Case Else
						cmbROLE.SelectedIndex = -1
						ShowPanelUserResidents()
				End Select

				FillListResidents(strUSER_ID)

				blkflag = .Item("BLK_FLAG")
				If IsDBNull(blkflag) Then
					FlagBLK = False
				Else
					FlagBLK = True
				End If

				ChBBLK.Checked = FlagBLK

				BLK_REBLK()

				' Re-hides the grid for administrators after the refill and lock steps, so an
				' ADMIN never shows the participants grid.
				If cmbROLE.SelectedIndex = 0 Then
					HidePanelUserResidents()
				End If

			End With

		Catch ex As Exception

			MsgError("Ошибка при выполнении хранимой процедуры U_USERS_SELECT_BY_ID: " & vbCrLf & ex.Message.ToString, Me.Text)
			Exit Sub
		Finally
			gConString.Close()

		End Try
	End Sub

	''' <summary>
	''' Resets the detail fields and the block state to a blank user and hides the participants
	''' grid.
	''' </summary>
	Private Sub ClsUserRekvizit()
		tbFIO.Text = ""
		tbUSER_PW.Text = ""
		tbUSER_PW_CONFIRM.Text = ""

		cmbROLE.SelectedIndex = -1

		ChBBLK.Checked = False

		FlagBLK = False
		HidePanelUserResidents()
	End Sub

	''' <summary>
	''' A blocked user's password, role and name are read-only, but the block checkbox and the
	''' participants grid stay usable. The select-all buttons are enabled only when the grid has
	''' rows; they are never disabled here.
	''' </summary>
	Private Sub BLK_REBLK()
		If FlagBLK Then
			tbUSER_PW.Enabled = False
			tbUSER_PW_CONFIRM.Enabled = False
			cmbROLE.Enabled = False
			tbFIO.Enabled = False
		Else
			tbUSER_PW.Enabled = True
			tbUSER_PW_CONFIRM.Enabled = True
			cmbROLE.Enabled = True
			tbFIO.Enabled = True
		End If

		grdUSERS_BANKS.Enabled = True
		If intCountUserResidents > 0 Then
			btnSelectAll.Enabled = True
			btnUnSelectAll.Enabled = True
		End If
	End Sub

	''' <summary>
	''' Checks run in order: id (not empty and not the placeholder text), role, full name, at least
	''' one checked participant for USER/AUDIT, and matching passwords. The first failure beeps,
	''' shows a message and focuses the field. Exit Function then returns the default False, and
	''' only passing all checks returns True.
	''' </summary>
	Private Function CheckUserRekvizit() As Boolean
		Dim lngIT, lngLCount As Integer
		lngIT = 0
		Dim blnErrFlag As Boolean = False

		If cmbUSER_ID.Text.Trim().Length = 0 Or cmbUSER_ID.Text.Trim = "<Новый Пользователь>" Then
			Beep()
			MsgBox("Укажите идентификатор Пользователя.", vbOKOnly + vbInformation, Me.Text)
			cmbUSER_ID.Focus()
			Exit Function
		End If

		If cmbROLE.SelectedIndex = -1 Then
			Beep()
			MsgBox("Укажите выполняемые функции.", vbOKOnly + vbInformation, Me.Text)
			cmbROLE.Focus()
			Exit Function
		End If

		If tbFIO.Text.Trim.Length = 0 Then
			Beep()
			MsgBox("Укажите Ф. И. О. Пользователя", vbOKOnly + vbInformation, Me.Text)
			tbFIO.Focus()
			Exit Function
		End If

		If cmbROLE.SelectedIndex = 1 Or cmbROLE.SelectedIndex = 2 Then
			Dim lngCountFlagAccess As Integer = 0

			lngCountFlagAccess = CountUserResidents()
			If lngCountFlagAccess = 0 Then
				Beep()
				MsgBox("Укажите Участника ВЭД, к информации которого допущен Пользователь.", vbOKOnly + vbInformation, Me.Text)
				grdUSERS_BANKS.Focus()
				Exit Function
			End If
		End If

		If tbUSER_PW.Text <> tbUSER_PW_CONFIRM.Text Then
			Beep()
			MsgBox("Пароль и подтвержденный пароль не совпадают.", vbOKOnly + vbInformation, Me.Text)
			tbUSER_PW.Focus()
			Exit Function
		End If

		Return True
	End Function

	''' <summary>
	''' The button caption is the form's mode flag. "Добавить" is set for the new-user entry and
	''' "Изменить" after loading or adding a user.
	''' </summary>
	Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
		If btnSave.Text.Trim.ToUpper = "ДОБАВИТЬ" Then
			AddUser()
		Else
			EditUser()
		End If
	End Sub


	''' <summary>
	''' Inserts the user with U_USERS_INSERT and then, for USER or AUDIT, one
	''' U_USERS_RESIDENTS_INSERT per checked grid row. Each procedure reports its outcome as RC in
	''' the first row of its result. 0 continues; any other code shows its message and stops the
	''' whole add. If a link insert fails, the user and any links already inserted stay in the
	''' database.
	''' </summary>
	Private Sub AddUser()
		Dim SqlDtAd As SqlClient.SqlDataAdapter
		Dim dsList As New DataSet()
		Dim CurrUSER_ID As String
		Dim intRC, CurrROLE As Integer, CurrROLEstring As String, EVENT_NAME As String

		If Not CheckUserRekvizit() Then Exit Sub

		'Добавление Пользователя
		CurrUSER_ID = cmbUSER_ID.Text.Trim
		' Index 0, 1 or 2 maps to ADMIN, USER or AUDIT. CheckUserRekvizit has already rejected -1.
		CurrROLE = cmbROLE.SelectedIndex
		Select Case CurrROLE
			Case 0
				CurrROLEstring = "ADMIN"
			Case 1
				CurrROLEstring = "USER"
			Case 2
				CurrROLEstring = "AUDIT"
		End Select

		EVENT_NAME = "INS_USER"

		Try
			SqlDtAd = New SqlClient.SqlDataAdapter("EXECUTE U_USERS_INSERT " & _
				"@USER_LOGIN_ID    = @pUSER_LOGIN_ID, " & _
				" @USER_ID         = @pUSER_ID, " & _
				" @USER_PW         = @pUSER_PW, " & _
				" @ROLE             = @pROLE, " & _
				" @NAME             = @pNAME, " & _
				" @BLK_FLAG         = @pBLK_FLAG, " & _
				" @EVENT_NAME     = @pEVENT_NAME, " & _
				" @RC               = 0 ", gConString)
			With SqlDtAd.SelectCommand.Parameters
				.AddWithValue("@pUSER_LOGIN_ID", "" & gAppUserName)
				.AddWithValue("@pUSER_ID", CurrUSER_ID)
				.AddWithValue("@pUSER_PW", Trim(tbUSER_PW.Text))
				.AddWithValue("@pROLE", CurrROLEstring & "")
				.AddWithValue("@pNAME", Trim(tbFIO.Text))
				' The block flag is stored as "D" when checked and NULL otherwise; GetUserRekvizit
				' treats any non-NULL value as blocked.
				.AddWithValue("@pBLK_FLAG", IIf(ChBBLK.Checked = False, DBNull.Value, "D"))
				.AddWithValue("@pEVENT_NAME", EVENT_NAME)
			End With

			dsList.Clear()
			SqlDtAd.Fill(dsList)
			intRC = dsList.Tables(0).Rows(0).Item("RC")

			Select Case intRC
				Case 10
					MsgError("Ошибка при внесении изменений в базу данных.", Me.Text)
					Exit Sub
				Case 30
					MsgError("Дублирование информации. Пользователь с таким идентификатором уже существует.", Me.Text)
					Exit Sub
				Case 100
					MsgError("Ошибка при регистрации события.", Me.Text)
					Exit Sub
				Case 0
					MsgBox("Изменения внесены в базу данных.", vbOKOnly + vbInformation, Me.Text)
				Case Else
					MsgError("Необработанный код возврата процедуры U_USERS_INSERT: " & intRC.ToString, "Сообщение для программиста")
					Exit Sub
			End Select

		Catch ex As Exception

			MsgError("Ошибка при выполнении хранимой процедуры U_USERS_INSERT: " & vbCrLf & ex.Message.ToString, Me.Text)
			Exit Sub
		Finally
			gConString.Close()
		End Try

		'Разрешение доступа Пользователя к данным Участников ВЭД
		If cmbROLE.SelectedIndex = 1 Or cmbROLE.SelectedIndex = 2 Then
			Dim intI As Integer

			Try
				For intI = 0 To intCountUserResidents - 1
					' Column 0 is the FLAG_ACCESS check; column 1 holds the hidden RESIDENT_ID
					' sent below.
					If Convert.ToBoolean(grdUSERS_BANKS.Item(intI, 0)) Then
						SqlDtAd = New SqlClient.SqlDataAdapter(" EXECUTE U_USERS_RESIDENTS_INSERT " & _
							" @USER_LOGIN_ID    = @pUSER_LOGIN_ID, " & _
							" @USER_ID         = @pUSER_ID, " & _
							" @RESIDENT_ID     = @pRESIDENT_ID, " & _
							" @RC               = 0 ", gConString)
						With SqlDtAd.SelectCommand.Parameters
							.AddWithValue("@pUSER_LOGIN_ID", "" & gAppUserName)
							.AddWithValue("@pUSER_ID", CurrUSER_ID)
							.AddWithValue("@pRESIDENT_ID", grdUSERS_BANKS.Item(intI, 1))
						End With

						dsList.Clear()
						SqlDtAd.Fill(dsList)
						intRC = dsList.Tables(0).Rows(0).Item("RC")
						Select Case intRC
							Case 10
								MsgError("Ошибка при внесении изменений в базу данных.", Me.Text)
								Exit Sub
							Case 100
								MsgError("Ошибка при регистрации события.", Me.Text)
								Exit Sub
							Case 0
								'pass
							Case Else
								MsgError("Необработанный код возврата процедуры U_USERS_RESIDENTS_INSERT: " & intRC.ToString, "Сообщение для программиста")
								Exit Sub
						End Select
					End If
				Next

			Catch ex As Exception

				MsgError("Ошибка при выполнении хранимой процедуры U_USERS_RESIDENTS_INSERT: " & vbCrLf & ex.Message.ToString, Me.Text)
				Exit Sub
			Finally
				gConString.Close()
			End Try
		End If

		' After a successful add, the form moves to edit mode. Reloading the list with the new id
		' selects it, which reloads its details through cmbUSER_ID_SelectedIndexChanged.
		btnSave.Text = "Изменить"
		btnSQLServer.Enabled = True

		FlagBLK = ChBBLK.Checked
		BLK_REBLK()

		FillListUsers(CurrUSER_ID)
	End Sub

	''' <summary>
	''' Updates the user with U_USERS_UPDATE. For USER or AUDIT, it then replaces the access links:
	''' all of the user's links are deleted, and one is inserted per checked row. RC 30 from the
	''' update means the change would leave no administrator. For an ADMIN, the delete and insert
	''' steps are skipped, so existing links are left untouched.
	''' </summary>
	Private Sub EditUser()
		Dim SqlDtAd As SqlClient.SqlDataAdapter
		Dim dsList As New DataSet()
		Dim CurrUSER_ID As String
		Dim intRC, CurrROLE As Integer, CurrROLEstring As String, EVENT_NAME As String

		If Not CheckUserRekvizit() Then Exit Sub

		'Редактирование Пользователя
		CurrUSER_ID = cmbUSER_ID.Text.Trim
		CurrROLE = cmbROLE.SelectedIndex
		Select Case CurrROLE
			Case 0
				CurrROLEstring = "ADMIN"
			Case 1
				CurrROLEstring = "USER"
			Case 2
				CurrROLEstring = "AUDIT"
		End Select

		EVENT_NAME = "EDIT_USER"

		Try
			SqlDtAd = New SqlClient.SqlDataAdapter("EXECUTE U_USERS_UPDATE " & _
				"@USER_LOGIN_ID    = @pUSER_LOGIN_ID, " & _
				" @USER_ID        = @pUSER_ID, " & _
				" @USER_PW        = @pUSER_PW, " & _
				" @ROLE            = @pROLE, " & _
				" @NAME            = @pNAME, " & _
				" @BLK_FLAG        = @pBLK_FLAG, " & _
				" @EVENT_NAME     = @pEVENT_NAME, " & _
				" @RC               = 0 ", gConString)
			With SqlDtAd.SelectCommand.Parameters
				.AddWithValue("@pUSER_LOGIN_ID", "" & gAppUserName)
				.AddWithValue("@pUSER_ID", CurrUSER_ID)
				.AddWithValue("@pUSER_PW", tbUSER_PW.Text.Trim())
				.AddWithValue("@pROLE", CurrROLEstring & "")
				.AddWithValue("@pNAME", tbFIO.Text.Trim)
				.AddWithValue("@pBLK_FLAG", IIf(ChBBLK.Checked = False, DBNull.Value, "D"))
				.AddWithValue("@pEVENT_NAME", EVENT_NAME)
			End With

			dsList.Clear()
			SqlDtAd.Fill(dsList)
			intRC = dsList.Tables(0).Rows(0).Item("RC")

			Select Case intRC
				Case 10
					MsgError("Ошибка при внесении изменений в базу данных.", Me.Text)
					Exit Sub
				Case 15
					MsgError("Ошибка! Информация о Пользователе не найдена в базе данных." & vbCrLf & "Пожалуйста, закройте форму и откройте её заново.", Me.Text)
					Exit Sub
				Case 30
					MsgError("Ошибка! В списке Пользователей должен остаться хотя бы один Администратор.", Me.Text)
					Exit Sub
				Case 100
					MsgError("Ошибка при регистрации события.", Me.Text)
					Exit Sub
				Case 0
					MsgBox("Изменения внесены в базу данных.", vbOKOnly + vbInformation, Me.Text)
				Case Else
					MsgError("Необработанный код возврата процедуры U_USERS_UPDATE: " & intRC.ToString, "Сообщение для программиста")
					Exit Sub
			End Select

		Catch ex As Exception

			MsgError("Ошибка при выполнении хранимой процедуры U_USERS_UPDATE: " & vbCrLf & ex.Message.ToString, Me.Text)
			Exit Sub
		Finally
			gConString.Close()
		End Try

		'Удаление информации о Доступных Участниках ВЭД
		'Разрешение доступа Пользователя к данным Участников ВЭД
		If cmbROLE.SelectedIndex = 1 Or cmbROLE.SelectedIndex = 2 Then
			Dim intI As Integer

			Try
				' Deleting first makes the inserts below a full replacement, so unchecked rows
				' lose access. If an insert then fails, only the links inserted before it remain.
				SqlDtAd = New SqlClient.SqlDataAdapter("EXECUTE U_USERS_RESIDENTS_DELETE " & _
					"@USER_LOGIN_ID    = @pUSER_LOGIN_ID, " & _
					" @USER_ID         = @pUSER_ID, " & _
					" @RC               = 0 ", gConString)
				With SqlDtAd.SelectCommand.Parameters
					.AddWithValue("@pUSER_LOGIN_ID", "" & gAppUserName)
					.AddWithValue("@pUSER_ID", CurrUSER_ID)
				End With

				dsList.Clear()
				SqlDtAd.Fill(dsList)
				intRC = dsList.Tables(0).Rows(0).Item("RC")

				Select Case intRC
					Case 10
						MsgError("Ошибка при внесении изменений в базу данных.", Me.Text)
						Exit Sub
					Case 100
						MsgError("Ошибка при регистрации события.", Me.Text)
						Exit Sub
					Case 0
						'pass
					Case Else
						MsgError("Необработанный код возврата процедуры U_USERS_RESIDENTS_DELETE: " & intRC.ToString, "Сообщение для программиста")
						Exit Sub
				End Select

			Catch ex As Exception

				MsgError("Ошибка при выполнении хранимой процедуры U_USERS_RESIDENTS_DELETE: " & vbCrLf & ex.Message.ToString, Me.Text)
				Exit Sub
			Finally
				gConString.Close()
			End Try

			Try
				For intI = 0 To intCountUserResidents - 1
					If Convert.ToBoolean(grdUSERS_BANKS.Item(intI, 0)) Then
						SqlDtAd = New SqlClient.SqlDataAdapter(" EXECUTE U_USERS_RESIDENTS_INSERT " & _
							" @USER_LOGIN_ID    = @pUSER_LOGIN_ID, " & _
							" @USER_ID         = @pUSER_ID, " & _
							" @RESIDENT_ID         = @pRESIDENT_ID, " & _
							" @RC               = 0 ", gConString)
						With SqlDtAd.SelectCommand.Parameters
							.AddWithValue("@pUSER_LOGIN_ID", "" & gAppUserName)
							.AddWithValue("@pUSER_ID", CurrUSER_ID)
							.AddWithValue("@pRESIDENT_ID", grdUSERS_BANKS.Item(intI, 1))
						End With

						dsList.Clear()
						SqlDtAd.Fill(dsList)
						intRC = dsList.Tables(0).Rows(0).Item("RC")
						Select Case intRC
							Case 10
								MsgError("Ошибка при внесении изменений в базу данных.", Me.Text)
								Exit Sub
							Case 100
								MsgError("Ошибка при регистрации события.", Me.Text)
								Exit Sub
							Case 0
								'pass
							Case Else
								MsgError("Необработанный код возврата процедуры U_USERS_RESIDENTS_INSERT: " & intRC.ToString, "Сообщение для программиста")
								Exit Sub
						End Select
					End If
				Next

			Catch ex As Exception

				MsgError("Ошибка при выполнении хранимой процедуры U_USERS_RESIDENTS_INSERT: " & vbCrLf & ex.Message.ToString, Me.Text)
				Exit Sub
			Finally
				gConString.Close()
			End Try
		End If

		' The lock state follows the saved checkbox only after a successful save; an early Exit
		' Sub leaves the fields as they were.
		FlagBLK = ChBBLK.Checked
		BLK_REBLK()

		cmbUSER_ID.Focus()
	End Sub

	''' <summary>
	''' Resizing the grid by one pixel and back forces it to redo its layout before it is shown or
	''' hidden for the new role. USER and AUDIT show the grid, and ADMIN or no role hides it.
	''' </summary>
	Private Sub cmbROLE_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbROLE.SelectedIndexChanged
		Dim SZ As Size
		SZ = grdUSERS_BANKS.Size

		grdUSERS_BANKS.Refresh()
		Dim I As Integer = grdUSERS_BANKS.VisibleRowCount
		SZ.Width += 1
		grdUSERS_BANKS.Size = SZ
		SZ.Width -= 1
		grdUSERS_BANKS.Size = SZ

		If cmbROLE.SelectedIndex = 1 Or cmbROLE.SelectedIndex = 2 Then
			ShowPanelUserResidents()
		Else
			HidePanelUserResidents()
		End If
	End Sub

	''' <summary>
	''' Counts the rows whose access cell in column 0 is checked, over the rows of the last load.
	''' CheckUserRekvizit needs at least one for USER/AUDIT.
	''' </summary>
	Private Function CountUserResidents() As Integer
		Dim intI As Integer
		intI = 0
		CountUserResidents = 0

		For intI = 0 To intCountUserResidents - 1
			If Convert.ToBoolean(grdUSERS_BANKS.Item(intI, 0)) Then
				CountUserResidents = CountUserResidents + 1
			End If
		Next
	End Function


	Private Sub ShowPanelUserResidents()
		PanelUserResidents.Enabled = True
		grdUSERS_BANKS.Visible = True
	End Sub

	Private Sub HidePanelUserResidents()
		PanelUserResidents.Enabled = False
		grdUSERS_BANKS.Visible = False
	End Sub

	''' <summary>
	''' Cancelling the close and hiding keeps this form instance for reuse; the VisibleChanged
	''' handler resets it on the next show.
	''' </summary>
	Private Sub FrmChange_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		e.Cancel = True
		Me.Hide()
	End Sub

	''' <summary>
	''' Clears the access cell (column 0, held in intI) on the first Count rows and removes their
	''' row highlight. It then reselects the row that was current, if any, so the cursor position
	''' survives.
	''' </summary>
	Private Sub GridBoolColumnUnSelectAll(ByVal Count As Integer)
		Dim intI, intG, lngLImageCurrRow As Integer
		intI = 0
		lngLImageCurrRow = grdUSERS_BANKS.CurrentRowIndex
		For intG = 0 To Count - 1
			grdUSERS_BANKS.Item(intG, intI) = False
			grdUSERS_BANKS.UnSelect(intG)
		Next
		If (Count > 0 And lngLImageCurrRow >= 0) Then
			grdUSERS_BANKS.CurrentRowIndex = lngLImageCurrRow
			grdUSERS_BANKS.Select(lngLImageCurrRow)
		End If
	End Sub

	''' <summary>
	''' Same as GridBoolColumnUnSelectAll but sets every access cell to True.
	''' </summary>
	Private Sub GridBoolColumnSelectAll(ByVal Count As Integer)
		Dim intI, intG, lngLImageCurrRow As Integer
		intI = 0
		lngLImageCurrRow = grdUSERS_BANKS.CurrentRowIndex
		For intG = 0 To Count - 1
			grdUSERS_BANKS.Item(intG, intI) = True
			grdUSERS_BANKS.UnSelect(intG)
		Next
		If (Count > 0 And lngLImageCurrRow >= 0) Then
			grdUSERS_BANKS.CurrentRowIndex = lngLImageCurrRow
			grdUSERS_BANKS.Select(lngLImageCurrRow)
		End If
	End Sub

	Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
		Me.Close()
	End Sub

	Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
		GridBoolColumnSelectAll(intCountUserResidents)
	End Sub

	Private Sub btnUnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelectAll.Click
		GridBoolColumnUnSelectAll(intCountUserResidents)
	End Sub

	''' <summary>
	''' HitTest turns the mouse position into a grid row. A click anywhere on a data row toggles
	''' that row's access cell, and clicks outside rows (Row -1) change nothing. The current row is
	''' then highlighted again.
	''' </summary>
	Private Sub grdUSERS_BANKS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdUSERS_BANKS.Click
		Dim ptMouse As Point = grdUSERS_BANKS.PointToClient(Control.MousePosition)
		Dim S As DataGrid.HitTestInfo = grdUSERS_BANKS.HitTest(ptMouse)
		Dim intI As Integer
		intI = 0
		If S.Row >= 0 Then
			grdUSERS_BANKS.Item(S.Row, intI) = Not CType(grdUSERS_BANKS.Item(S.Row, intI), Boolean)
		End If

		If intCountUserResidents > 0 Then
			grdUSERS_BANKS.Select(grdUSERS_BANKS.CurrentRowIndex)
		End If
	End Sub

	''' <summary>
	''' Keeps the whole current row highlighted as the cell cursor moves.
	''' </summary>
	Private Sub grdUSERS_BANKS_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdUSERS_BANKS.CurrentCellChanged
		If grdUSERS_BANKS.CurrentRowIndex >= 0 Then
			grdUSERS_BANKS.Select(grdUSERS_BANKS.CurrentRowIndex)
		End If
	End Sub

	''' <summary>
	''' Swallowing Enter keystrokes on the form and the id combo stops them from producing a
	''' character or default action; the KeyDown handlers below use Enter to move focus.
	''' </summary>
	Private Sub FrmChange_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		If CType(e.KeyChar, String) = vbCr Then
			e.Handled = True
		End If
	End Sub

	Private Sub cmbUSER_ID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbUSER_ID.KeyPress
		If CType(e.KeyChar, String) = vbCr Then
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Enter moves focus around a loop: id, password, confirmation, role, full name, block
	''' checkbox, and back to the id.
	''' </summary>
	Private Sub cmbUSER_ID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbUSER_ID.KeyDown
		If e.KeyCode = Keys.Enter Then
			tbUSER_PW.Focus()
		End If
	End Sub

	Private Sub tbUSER_PW_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbUSER_PW.KeyDown
		If e.KeyCode = Keys.Enter Then
			tbUSER_PW_CONFIRM.Focus()
		End If
	End Sub

	Private Sub tbUSER_PW_CONFIRM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbUSER_PW_CONFIRM.KeyDown
		If e.KeyCode = Keys.Enter Then
			cmbROLE.Focus()
		End If
	End Sub

	Private Sub cmbROLE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbROLE.KeyDown
		If e.KeyCode = Keys.Enter Then
			tbFIO.Focus()
		End If
	End Sub

	Private Sub tbFIO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbFIO.KeyDown
		If e.KeyCode = Keys.Enter Then
			ChBBLK.Focus()
		End If
	End Sub

	Private Sub grdUSERS_BANKS_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles grdUSERS_BANKS.Paint
		' Only when not selected yet: Select repaints the row (under Mono every time), so a paint would follow a paint.
		If grdUSERS_BANKS.CurrentRowIndex >= 0 AndAlso Not grdUSERS_BANKS.IsSelected(grdUSERS_BANKS.CurrentRowIndex) Then
			grdUSERS_BANKS.Select(grdUSERS_BANKS.CurrentRowIndex)
		End If
	End Sub

	Private Sub ChBBLK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChBBLK.KeyDown
		If e.KeyCode = Keys.Enter Then
			cmbUSER_ID.Focus()
		End If
	End Sub

	''' <summary>
	''' Passes the chosen id through the class-level FrmSQLServerAccess.fUSER_ID before showing a
	''' new instance modally, and disposes that instance when it closes. The button is enabled only
	''' while an existing user is loaded.
	''' </summary>
	Private Sub btnSQLServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSQLServer.Click
		Dim FRM As New FrmSQLServerAccess

		FrmSQLServerAccess.fUSER_ID = cmbUSER_ID.Text.Trim
		FRM.ShowDialog()
		FRM.Dispose()
	End Sub
End Class
