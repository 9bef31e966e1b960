' Manages filter conditions for the column picked in ListColumnsPanel2. Each condition is a row of
' three controls in PanelPanel2: an И/Или radio panel, a condition combo and a value combo. When
' the user picks another column, the visible rows are saved as Info objects into Arrays at the
' previous index, then destroyed and rebuilt for the new column from Arrays, or a single blank row
' is created. The first time a column is shown, its type (Types) and suggested values (help) are
' loaded from the database, and they decide which operators and input filters a row gets. Arrays,
' Types and help are indexed by position in ListColumnsPanel2.
Option Strict Off
Option Explicit On 
Imports System.Data.SqlClient
Partial Public Class frmQuery
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
	
	''' <summary>
	''' Saves the rows of the column being left, clears the panel, loads type and value data for the
	''' new column if needed, then builds its rows. Both the save loop and cb1_SelectedIndexChanged
	''' rely on the controls staying in strict triples (radio panel, condition combo, value combo).
	''' </summary>
	Private Sub ListColumnsPanel2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListColumnsPanel2.SelectedIndexChanged
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		GBPanel2.Text = CType(ListColumnsPanel2.SelectedItem, String)
		'запоминаем измененные условия условия----------------------------
		If Not CurrentIndexInListColumnsPanel2 = -1 And PanelPanel2.Controls.Count / 3 > 0 Then
			' The saved list is replaced as a whole, so rows the user emptied are dropped rather
			' than kept.
			CType(Arrays.Item(CurrentIndexInListColumnsPanel2), ArrayList).Clear()
			For i = 0 To PanelPanel2.Controls.Count / 3 - 1
				If PanelPanel2.Controls.Item((i * 3) + 1).Text.Trim().Length > 0 Then
					Dim inf As New Info
					inf.cmbConditionForColumn = PanelPanel2.Controls.Item((i * 3) + 1).Text
					inf.cmbDataColumn = PanelPanel2.Controls.Item((i * 3) + 2).Text
					' The first control in the radio panel is the И button, so its state alone
					' decides rbAnd.
					If CType(PanelPanel2.Controls.Item(i * 3).Controls.Item(0), RadioButton).Checked Then
						inf.rbAnd = True
					Else
						inf.rbAnd = False
					End If
					' A row is kept only if it has an operator and either a value or a disabled
					' value combo. For example, "NULL" with a disabled combo is saved, while
					' "Равно" with an empty value is not.
					If Not Trim(inf.cmbConditionForColumn) = "" And (Not PanelPanel2.Controls.Item((i * 3) + 2).Enabled Or Not Trim(inf.cmbDataColumn) = "") Then
						CType(Arrays.Item(CurrentIndexInListColumnsPanel2), ArrayList).Add(inf)
					End If
				End If
			Next
		End If
		' The new index is recorded before the rebuild, so the next selection change saves these
		' rows under the correct column.
		CurrentIndexInListColumnsPanel2 = ListColumnsPanel2.SelectedIndex
		'запоминаем измененные условия условия------------------------
		For i = 0 To PanelPanel2.Controls.Count - 1 ' Лишние панельки в PanelPanel2(с условиями по радиобаттонам) умират
			Dim oldCtl As Control = PanelPanel2.Controls.Item(0)
			PanelPanel2.Controls.RemoveAt(0)
			oldCtl.Dispose()
		Next		
		' A Types entry of "0" means the column has not been loaded yet; after a successful load
		' it holds a type name, so the query runs once per column.
		If Types.Item(ListColumnsPanel2.SelectedIndex) = "0" Then
			Dim DSListIem As New DataSet ' Датасет со всеми значениями столбца
			Dim help As New ArrayList
			Dim field As Boolean = False
			Dim Par(0) As String ' набор парметров DateTimePicker
			Dim pStr As String ' строка в пул

			Try
				gConString.Open()
				If gPreviewEnabled = 1 Then
					If gMaxCount = 0 Then
						' Returns the distinct values of the column; gMaxCount of 0 means no TOP
						' limit.
						pStr = "SELECT DISTINCT [" + TableName + "].[" + ListColumnsPanel2.SelectedItem.ToString().Trim() + "] FROM [" + TableName.Trim() + "] (NOLOCK) "
					Else
						pStr = "SELECT DISTINCT TOP " + Common.gMaxCount.ToString() + " [" + TableName + "].[" + ListColumnsPanel2.SelectedItem.ToString().Trim() + "] FROM [" + TableName.Trim() + "] (NOLOCK) "
					End If
					pStr = pStr + "WHERE [" + TableName.Trim() + "].[" + ListColumnsPanel2.SelectedItem.ToString().Trim() + "] IS NOT NULL"
					field = False
					' If the column list contains "Пользователь", the values are restricted to the
					' current application user, except for the "ЖУРНАЛ СОБЫТИЙ" table.
					For k = 0 To (ListColumnsPanel2.Items.Count - 1) 'здесь игнорируем значения столбца "пользователь" - если указано что пользоватль это админ то в форму значений для таблицы журнала событий попадает лишь последнее ("administrator") событие - потому как поле пользователь в таблице в связанной браузером журнала событий не указывается :)
						If ListColumnsPanel2.Items.Item(k) = "Пользователь" Then
							If Not (TableName.Trim.ToUpper = "ЖУРНАЛ СОБЫТИЙ".Trim.ToUpper) Then
								field = True
							End If
						End If
					Next
					If field Then
						pStr = pStr + " AND [" + TableName.Trim() + "].[Пользователь] = @UserName "
					End If
					pStr = pStr + " ORDER BY [" + TableName + "].[" + ListColumnsPanel2.SelectedItem.ToString().Trim() + "]"

					Dim da As New SqlDataAdapter(pStr, gConString)
					If field Then
						da.SelectCommand.Parameters.AddWithValue("@UserName", gAppUserName.Trim())
					End If
					da.SelectCommand.CommandTimeout = constant.gDefaultCommandTimeout
					da.Fill(DSListIem)
					' The .NET type name of the result column (such as "DateTime", "Decimal",
					' "String" or "Int32") becomes the column's type. Only the first three change
					' the operator list or input handling.
					Types.Item(ListColumnsPanel2.SelectedIndex) = (DSListIem.Tables(0).Columns(0).DataType).Name
					For j = 0 To DSListIem.Tables(0).Rows.Count - 1
						' Blank values are skipped. Dates go through FormatDateForDDdotMMdotYYYY,
						' and other values are stored trimmed as strings.
						If DSListIem.Tables(0).Rows.Item(j).Item(0).ToString().Trim().Length > 0 Then
							If ((DSListIem.Tables(0).Columns(0).DataType).Name = "DateTime") Then
								help.Add(FormatDateForDDdotMMdotYYYY(CType(DSListIem.Tables(0).Rows.Item(j).Item(0), Date)))
							Else
								help.Add(DSListIem.Tables(0).Rows.Item(j).Item(0).ToString().Trim())
							End If
						End If
					Next
					Me.help.Item(ListColumnsPanel2.SelectedIndex) = help
				Else
					' With preview off, only the SQL type is read, from the system catalog, for a
					' column of a view with the given name.
					pStr = "SELECT systypes.name FROM sysobjects INNER	JOIN 	syscolumns ON sysobjects.id  = syscolumns.id "
					pStr = pStr + "INNER	JOIN 	systypes   ON systypes.xtype = syscolumns.xtype "
					pStr = pStr + "WHERE	sysobjects.xtype	 =	'V' AND       "
					pStr = pStr + "sysobjects.name	     =  @TableName AND       "
					pStr = pStr + "syscolumns.name      =  @ColumnName "
					pStr = pStr + "ORDER BY  colorder "

					Dim da As New SqlDataAdapter(pStr, gConString)
					da.SelectCommand.Parameters.AddWithValue("@TableName", TableName.Trim())
					da.SelectCommand.Parameters.AddWithValue("@ColumnName", ListColumnsPanel2.SelectedItem.ToString().Trim())
					da.SelectCommand.CommandTimeout = gCommandTimeout

					da.Fill(DSListIem)
					' Rows.Item(0) throws if the view or column is not found, and the Catch below
					' handles it.
					If DSListIem.Tables(0).Rows.Item(0).Item(0).ToString().Trim().Length > 0 Then
						' Only these five SQL types are mapped. Any other type leaves Types at
						' "0", so the catalog is queried again the next time the column is
						' selected.
						Select Case DSListIem.Tables(0).Rows.Item(0).Item(0).ToString().ToLower
							Case "smalldatetime" : Types.Item(ListColumnsPanel2.SelectedIndex) = "DateTime"
							Case "datetime" : Types.Item(ListColumnsPanel2.SelectedIndex) = "DateTime"
							Case "decimal" : Types.Item(ListColumnsPanel2.SelectedIndex) = "Decimal"
							Case "char" : Types.Item(ListColumnsPanel2.SelectedIndex) = "String"
							Case "varchar" : Types.Item(ListColumnsPanel2.SelectedIndex) = "String"
						End Select
					End If
					' An empty list is stored, so value combos offer no suggestions when preview
					' is off.
					Me.help.Item(ListColumnsPanel2.SelectedIndex) = help
				End If
			Catch ex As Exception
				' Because the old controls were already removed, the panel stays empty after this
				' error until another column is selected.
				Common.MsgError("Ошибка при чтении информации предварительного просмотра возможных значений столбцов." + Chr(13) + Chr(10) + ex.ToString(), Me.Text)
				Exit Sub
			Finally
				' Finally closes the shared connection on both the success and the error path,
				' including after Exit Sub.
				gConString.Close()
			End Try
		End If
		' With no saved conditions, a single blank row is created.
		If CType(Arrays.Item(ListColumnsPanel2.SelectedIndex), ArrayList).Count = 0 Then 'если нет панелей (условий) для выбраного столбца, то создаем новую панель
			Dim Panel As New panel()
			'----------------------------создаем панелю для радиобаттонов----------------------------
			Dim PanelSize As New Size(128, 24)
			Dim PanelLocation As New Point() 'координаты для панельки
			Dim rb1 As New RadioButton
			Panel.Size = PanelSize
			rb1.Checked = True
			rb1.Text = "И"
			rb1.Width = 45
			PanelLocation.X = 24
			PanelLocation.Y = 8
			rb1.Location = PanelLocation
			Panel.Controls.Add(rb1)
			Dim rb2 As New RadioButton
			rb2.Text = "Или"
			PanelLocation.X = 72
			PanelLocation.Y = 8
			rb2.Location = PanelLocation
			Panel.Controls.Add(rb2)
			PanelLocation.X = 96
			PanelLocation.Y = -25
			' The radio panel is placed at Y = -25, so the combos below it (its Y + 40) land at Y
			' = 15.
			Panel.Location = PanelLocation
			If i = 1 Then
				Panel.Visible = False
			End If
			PanelPanel2.Controls.Add(Panel)
			'------------------------------------------------------------------------------------
			'--------------элемента для выбора условия по которому выбираются данные-------------
			Dim cb1 As New ComboBox
			cb1.DropDownStyle = ComboBoxStyle.DropDownList
			' The blank first item stands for "no condition". NULL and Не NULL are always the last
			' two items.
			cb1.Items.Add(" ")
			cb1.Items.Add("Равно")
			cb1.Items.Add("Не равно")
			cb1.Items.Add("Больше")
			cb1.Items.Add("Больше или равно")
			cb1.Items.Add("Меньше")
			cb1.Items.Add("Меньше или равно")
			' The text operators are offered only for columns typed "String".
			If Types.Item(ListColumnsPanel2.SelectedIndex) = "String" Then 'если тип данных текстовой, то добавляем условия для текста
				cb1.Items.Add("Начинается с")
				cb1.Items.Add("Не начинается с")
				cb1.Items.Add("Заканчивается на")
				cb1.Items.Add("Не заканчивается на")
				cb1.Items.Add("Содержит")
				cb1.Items.Add("Не содержит")
				cb1.Items.Add("Похоже на")
				cb1.Items.Add("Не похоже на")
			End If
			cb1.Items.Add("NULL")
			cb1.Items.Add("Не NULL")
			'-----------------------------------------------------------------------------------
			Dim cb2 As New ComboBox
			' A new combo has no selection, so Trim of Nothing gives "" and the value combo starts
			' disabled until an operator is picked.
			If CType(Trim(cb1.SelectedItem) = "" Or cb1.SelectedItem = "NULL" Or cb1.SelectedItem = "Не NULL", Boolean) Then
				cb2.Enabled = False
			End If

			Dim z As Integer
			For z = 0 To CType(help.Item(ListColumnsPanel2.SelectedIndex), ArrayList).Count - 1 'заносим значаения в правый комбобокс
				cb2.Items.Add(CType(help.Item(ListColumnsPanel2.SelectedIndex), ArrayList).Item(z))
			Next

			cb1.Width = 144
			cb2.Width = 168

			PanelLocation.X = 8
			' The last control added is this row's radio panel, so the combos sit 40 pixels below
			' it.
			PanelLocation.Y = CType(PanelPanel2.Controls.Item(PanelPanel2.Controls.Count - 1).Location, Point).Y + 40
			cb1.Location = PanelLocation
			AddHandler cb1.SelectedIndexChanged, AddressOf Me.cb1_SelectedIndexChanged
			' Ввод и форматирование полей ДАТА
			If Types.Item(ListColumnsPanel2.SelectedIndex) = "DateTime" Then
				AddHandler cb2.TextChanged, AddressOf Me.FiltrInputDate_
				AddHandler cb2.Leave, AddressOf Me.FormatInputDate_
			End If			
			' Ввод и форматирование полей ДЕНЕГ + минуса
			If Types.Item(ListColumnsPanel2.SelectedIndex) = "Decimal" Then
				AddHandler cb2.TextChanged, AddressOf Me.FiltrInputSumm_
				AddHandler cb2.Leave, AddressOf Me.FormatInputSumm_
			End If			
			' The condition combo is added before the value combo, so the value combo is always at
			' IndexOf(condition) + 1.
			PanelPanel2.Controls.Add(cb1) 'добавляем комбобокс в панель
			PanelLocation.X = 168
			cb2.Location = PanelLocation
			PanelPanel2.Controls.Add(cb2) 'добавляем комбобокс в панель
		Else
			' Rows are rebuilt in saved order, and the loop counter is 1-based.
			For i = 1 To CType(Arrays.Item(ListColumnsPanel2.SelectedIndex), ArrayList).Count 'если есть панели для выбранного индекса, то восстанавливаем их из ArrayList

				'----------------------------создаем панелю для радиобаттонов----------------------------
				Dim Panel As New panel()
				Dim PanelSize As New Size(128, 24)
				Dim PanelLocation As New Point() 'координаты для панельки
				Panel.Size = PanelSize
				Dim rb1 As New RadioButton
				Dim inf As Info = CType(CType(Arrays.Item(ListColumnsPanel2.SelectedIndex), ArrayList).Item(i - 1), Info)

				' Exactly one of the two radio buttons is checked, matching the saved rbAnd.
				If inf.rbAnd Then
					rb1.Checked = True
				End If
				rb1.Text = "И"
				rb1.Width = 45

				PanelLocation.X = 24
				PanelLocation.Y = 8
				rb1.Location = PanelLocation
				Panel.Controls.Add(rb1)


				Dim rb2 As New RadioButton

				inf = CType(CType(Arrays.Item(ListColumnsPanel2.SelectedIndex), ArrayList).Item(i - 1), Info)

				If Not inf.rbAnd Then
					rb2.Checked = True
				End If

				rb2.Text = "Или"
				PanelLocation.X = 72
				PanelLocation.Y = 8
				rb2.Location = PanelLocation
				Panel.Controls.Add(rb2)
				PanelLocation.X = 96
				If PanelPanel2.Controls.Count - 1 < 0 Then
					PanelLocation.Y = -25
				Else
					' Each later radio panel goes 20 pixels below the previous row's combos.
					' Tracing Y values: row 1 has panel -25 and combos 15; row 2 has panel 35 and
					' combos 75; row 3 has panel 95 and combos 135, a spacing of 60 per row.
					PanelLocation.Y = CType(PanelPanel2.Controls.Item(PanelPanel2.Controls.Count - 1).Location, Point).Y + 20
				End If
				Panel.Location = PanelLocation
				' The first row's И/Или panel is hidden, because no condition comes before it.
				If i = 1 Then
					Panel.Visible = False
				End If
				PanelPanel2.Controls.Add(Panel)

				'--------------элемента для выбора условия по которому выбираются данные-------------
				Dim cb1 As New ComboBox
				cb1.DropDownStyle = ComboBoxStyle.DropDownList
				cb1.Items.Add(" ")
				cb1.Items.Add("Равно")
				cb1.Items.Add("Не равно")
				cb1.Items.Add("Больше")
				cb1.Items.Add("Больше или равно")
				cb1.Items.Add("Меньше")
				cb1.Items.Add("Меньше или равно")
				If Types.Item(ListColumnsPanel2.SelectedIndex) = "String" Then 'если тип данных текстовой, то добавляем условия для текста
					cb1.Items.Add("Начинается с")
					cb1.Items.Add("Не начинается с")
					cb1.Items.Add("Заканчивается на")
					cb1.Items.Add("Не заканчивается на")
					cb1.Items.Add("Содержит")
					cb1.Items.Add("Не содержит")
					cb1.Items.Add("Похоже на")
					cb1.Items.Add("Не похоже на")
				End If
				cb1.Items.Add("NULL")
				cb1.Items.Add("Не NULL")
				' With DropDownList, setting Text selects the matching item. This happens before
				' the SelectedIndexChanged handler is attached, so the handler does not fire
				' during the restore.
				cb1.Text = CType(CType(Arrays.Item(ListColumnsPanel2.SelectedIndex), ArrayList).Item(i - 1), Info).cmbConditionForColumn

				'-----------------------------------------------------------------------------------
				Dim cb2 As New ComboBox

				' Here SelectedItem is the restored operator, so the value combo is enabled unless
				' that operator is blank, NULL or Не NULL.
				If CType(Trim(cb1.SelectedItem) = "" Or cb1.SelectedItem = "NULL" Or cb1.SelectedItem = "Не NULL", Boolean) Then
					cb2.Enabled = False
				End If

				Dim z As Integer
				For z = 0 To CType(help.Item(ListColumnsPanel2.SelectedIndex), ArrayList).Count - 1 'заносим значаения в правый комбобокс
					cb2.Items.Add(CType(help.Item(ListColumnsPanel2.SelectedIndex), ArrayList).Item(z))
				Next

				cb1.Width = 144
				cb2.Width = 168

				PanelLocation.X = 8
				PanelLocation.Y = CType(PanelPanel2.Controls.Item(PanelPanel2.Controls.Count - 1).Location, Point).Y + 40
				cb1.Location = PanelLocation
				AddHandler cb1.SelectedIndexChanged, AddressOf Me.cb1_SelectedIndexChanged

				' Ввод и форматирование полей ДАТА
				If Types.Item(ListColumnsPanel2.SelectedIndex) = "DateTime" Then
					AddHandler cb2.TextChanged, AddressOf Me.FiltrInputDate_
					AddHandler cb2.Leave, AddressOf Me.FormatInputDate_
				End If
				' Ввод и форматирование полей ДЕНЕГ + минуса
				If Types.Item(ListColumnsPanel2.SelectedIndex) = "Decimal" Then
					AddHandler cb2.TextChanged, AddressOf Me.FiltrInputSumm_
					AddHandler cb2.Leave, AddressOf Me.FormatInputSumm_
				End If
				PanelPanel2.Controls.Add(cb1) 'добавляем комбобокс в панель
				PanelLocation.X = 168
				cb2.Location = PanelLocation
				' The saved value is set as text, so it does not need to be one of the suggestions
				' in help.
				cb2.Text = CType(CType(Arrays.Item(ListColumnsPanel2.SelectedIndex), ArrayList).Item(i - 1), Info).cmbDataColumn
				PanelPanel2.Controls.Add(cb2)
			Next
		End If

		ListColumnsPanel2.Refresh()
	End Sub

	''' <summary>
	''' These wrappers adapt the event signature to the combo-based helpers FiltrInputDate_cb,
	''' FormatInputDate_cb, FiltrInputSumMinus_cb, FormatInputSum_cb and FiltrInputNumber_cb.
	''' </summary>
	Private Sub FiltrInputDate_(ByVal sender As Object, ByVal e As EventArgs)
		FiltrInputDate_cb(CType(sender, ComboBox))
	End Sub
	Private Sub FormatInputDate_(ByVal sender As Object, ByVal e As EventArgs)
		FormatInputDate_cb(CType(sender, ComboBox))
	End Sub
	Private Sub FiltrInputSumm_(ByVal sender As Object, ByVal e As EventArgs)
		FiltrInputSumMinus_cb(CType(sender, ComboBox))
	End Sub

	Private Sub FormatInputSumm_(ByVal sender As Object, ByVal e As EventArgs)
		FormatInputSum_cb(CType(sender, ComboBox))
	End Sub

	Private Sub FiltrInputNumber_(ByVal sender As Object, ByVal e As EventArgs)
		FiltrInputNumber_cb(CType(sender, ComboBox))
	End Sub

	''' <summary>
	''' For blank, NULL or Не NULL, the value combo right after the sender is cleared and disabled.
	''' Any other operator enables it again.
	''' </summary>
	Private Sub cb1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
		If CType(CType(sender, ComboBox).SelectedItem = " " Or CType(sender, ComboBox).SelectedItem = "NULL" Or CType(sender, ComboBox).SelectedItem = "Не NULL", Boolean) Then
			PanelPanel2.Controls.Item(PanelPanel2.Controls.IndexOf(CType(sender, ComboBox)) + 1).Text = ""
			PanelPanel2.Controls.Item(PanelPanel2.Controls.IndexOf(CType(sender, ComboBox)) + 1).Enabled = False
		Else
			PanelPanel2.Controls.Item(PanelPanel2.Controls.IndexOf(CType(sender, ComboBox)) + 1).Enabled = True
		End If
	End Sub

	''' <summary>
	''' Applies the same rule as cb1_SelectedIndexChanged to the control that follows the sender in
	''' PanelPanel2.
	''' </summary>
	Private Sub cbUsl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
		If CType(CType(sender, ComboBox).SelectedItem = " " Or CType(sender, ComboBox).SelectedItem = "NULL" Or CType(sender, ComboBox).SelectedItem = "Не NULL", Boolean) Then
			PanelPanel2.Controls.Item(PanelPanel2.Controls.IndexOf(CType(sender, ComboBox)) + 1).Text = ""
			PanelPanel2.Controls.Item(PanelPanel2.Controls.IndexOf(CType(sender, ComboBox)) + 1).Enabled = False
		Else
			PanelPanel2.Controls.Item(PanelPanel2.Controls.IndexOf(CType(sender, ComboBox)) + 1).Enabled = True
		End If
	End Sub

	''' <summary>
	''' In both modes the selected columns come first and in the same order, so their positions, and
	''' the Arrays, Types and help entries tied to those positions, stay the same.
	''' </summary>
	Private Sub ChkAllColumns_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkAllColumns.CheckedChanged
		Dim i As Integer
		If ChkAllColumns.Checked Then
			ListColumnsPanel2.Items.Clear()
			For i = 0 To SelectedItemsInListColumnsPanel2.Count - 1
				ListColumnsPanel2.Items.Add(SelectedItemsInListColumnsPanel2.Item(i))
			Next i
			For i = 0 To NotSelectedItemsInListColumnsPanel2.Count - 1
				ListColumnsPanel2.Items.Add(NotSelectedItemsInListColumnsPanel2.Item(i))
			Next
		Else
			ListColumnsPanel2.Items.Clear()
			For i = 0 To SelectedItemsInListColumnsPanel2.Count - 1
				ListColumnsPanel2.Items.Add(SelectedItemsInListColumnsPanel2.Item(i))
			Next
			' Setting SelectedIndex raises ListColumnsPanel2_SelectedIndexChanged, which rebuilds
			' the condition rows for the first column.
			ListColumnsPanel2.SelectedIndex = 0
		End If
	End Sub
#End Region
End Class
