' Shows the currency list returned by the stored procedure U_VALW_SELECT in a read-only grid, and
' keeps the main window's status-bar counter and toolbar buttons matched to that list. Load stores
' the grid in the shared FGrid field and then calls the shared FillGridVALW. FillGridVALW reaches
' the grid only through FGrid, so Load must run before any call to it. FillGridVALW also stores
' the row count in the shared VALWCount, which Activated and CurrentCellChanged read. Activated
' and Deactivate switch the toolbar buttons on and off as the form gains or loses focus.
Imports System.Data.SqlClient
Public Class FrmVALW

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	''' <summary>
	''' Shared across all instances, so the last form to load owns it, and every handler here acts
	''' on that form's grid.
	''' </summary>
	Public Shared FGrid As DataGrid

#End Region

	Private Sub FrmVALW_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		FrmMain.FStatusBarPanel.Text = ""
		' The instance stays alive, so FGrid still points at a live grid after the form is closed.
		e.Cancel = True   'отменяет закрытие формы
		Me.Hide() ' скрывает форму
	End Sub

	Private Sub FrmVALW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		FGrid = GridVALW
		FillGridVALW()
	End Sub

	Public Shared Sub FillGridVALW()
		Dim strFields As String
		Dim i As Integer
		Dim AdapterVALW As SqlDataAdapter
		Dim dsVALW As New DataSet

		Try

			' Each call builds a fresh DataSet. The table name "VALW" must match the DataMember
			' and the style's MappingName set below.
			AdapterVALW = New SqlDataAdapter("EXECUTE U_VALW_SELECT", gConString)
			AdapterVALW.Fill(dsVALW, "VALW")
			FGrid.TableStyles.Clear()
			FGrid.DataSource = dsVALW
			FGrid.DataMember = "VALW"

			' Stored in shared state, so Activated and CurrentCellChanged can show the counter
			' without querying again.
			VALWCount = dsVALW.Tables(0).Rows.Count
			If strLastMDIForm.ToString.Trim.ToUpper = "FrmVALW".ToUpper Then
				' The counter is written only while this form is the last active MDI child. It
				' shows current row over total, for example "3 / 12" on the third of twelve rows,
				' or "0 / 0" when the list is empty.
				FrmMain.FStatusBarPanel.Text = IIf(VALWCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VALWCount.ToString
			End If

			Dim FGridTableStyle As New DataGridTableStyle    ' задаёт свойства таблицы
			FGridTableStyle.AllowSorting = True               ' в таблице разрешена сортировка
			FGridTableStyle.ReadOnly = True                   ' в таблице запрещено редактирование
			FGridTableStyle.ColumnHeadersVisible = True      ' видимость заголовков
			FGridTableStyle.MappingName = "VALW"             ' связываем стили с выборкой
			FGridTableStyle.RowHeadersVisible = True         ' видимость заголовков строк - чтобы ярко - синий не маячил

			FGridTableStyle.HeaderFont = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, 204)   ' устанавливаем шрифт заголовков

			FGridTableStyle.AlternatingBackColor = Color.LightGray   ' цвет фона строк (чередуется)
			FGridTableStyle.BackColor = Color.WhiteSmoke             ' цвет фона 
			FGridTableStyle.PreferredRowHeight = 19                  ' высота строк

			If VALWCount = 0 Then
				FrmMain.FToolBarEdit.Enabled() = False        ' отмена редактирования
				FrmMain.FToolBarDelete.Enabled() = False      ' отмена удаления
			Else
				FrmMain.FToolBarEdit.Enabled() = True        ' коррекция разрешена
				FrmMain.FToolBarDelete.Enabled() = True        ' удаление разрешено
			End If

			Dim FGridTextColumnStyle    ' задаёт свойства колонки
			' Only KOD, KOD_LAT and NAMEV get column styles. Once the table style is added, the
			' grid shows only styled columns, so any other returned column stays hidden.
			For i = 0 To dsVALW.Tables(0).Columns.Count - 1
				FGridTextColumnStyle = New DataGridTextBoxColumn()
				FGridTextColumnStyle.ReadOnly = True
				FGridTextColumnStyle.NullText = ""
				FGridTextColumnStyle.Alignment = HorizontalAlignment.Left
				strFields = Trim(dsVALW.Tables(0).Columns.Item(i).ColumnName)
				Select Case (strFields)
					Case "KOD"                                            ' код валюты
						FGridTextColumnStyle.HeaderText = "Код"
						FGridTextColumnStyle.MappingName = "KOD"
						FGridTextColumnStyle.width = 40
						FGridTextColumnStyle.Alignment = HorizontalAlignment.Center
						FGridTableStyle.GridColumnStyles.Add(FGridTextColumnStyle)
					Case "KOD_LAT"                                            ' КОД_ВАЛЮТЫ
						FGridTextColumnStyle.HeaderText = "Буквенный код"
						FGridTextColumnStyle.MappingName = "KOD_LAT"
						FGridTextColumnStyle.width = 100
						FGridTableStyle.GridColumnStyles.Add(FGridTextColumnStyle)
					Case "NAMEV"                                            ' Наименование валюты
						FGridTextColumnStyle.HeaderText = "Наименование"
						FGridTextColumnStyle.MappingName = "NAMEV"
						FGridTextColumnStyle.width = 200
						FGridTableStyle.GridColumnStyles.Add(FGridTextColumnStyle)
				End Select
			Next

            ' Объявляет стили таблицы для данного грида
            ' В один грид может выводиться не сколько таблиц
            ' При выводе таблицы выбираются стили в Грид.Таблица.Имя_таблицы
            FGrid.TableStyles.Clear()
			' Added after binding. It takes effect because its MappingName matches the DataMember
			' "VALW".
			FGrid.TableStyles.Add(FGridTableStyle)

		Catch eError As Exception
			' On failure the message is shown and the method returns, and the grid keeps whatever
			' it was bound to before.
			MsgError("Ошибка чтения информации из таблицы VALW." + Chr(13) + Chr(10) + eError.Message.ToString, "Перечень валют")

		Finally
			' Runs after both success and failure, leaving the shared connection closed.
			gConString.Close()

		End Try

	End Sub

	Private Sub FrmVALW_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		FrmMain.FStatusBarPanel.Text = IIf(VALWCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VALWCount.ToString
		' Recording the Tag here is what lets FillGridVALW and CurrentCellChanged update the
		' counter.
		strLastMDIForm = Me.Tag
		FrmMain.FToolBarAdd.Enabled = True       ' разрешить добавление элементов
		FrmMain.FToolBarLoadKurs.Enabled = False  ' запретить загрузку курсов
		If VALWCount = 0 Then
			FrmMain.FToolBarEdit.Enabled = False    ' отмена редактирования
			FrmMain.FToolBarDelete.Enabled = False      ' отмена удаления
			FrmMain.FToolBarFind.Enabled = False
		Else
			FrmMain.FToolBarEdit.Enabled = True      ' редактирование разрешено
			FrmMain.FToolBarDelete.Enabled = True    ' удаление разрешено
			FrmMain.FToolBarFind.Enabled = True
		End If

		' Checked after the count-based branch, so the AUDIT role overrides it for Add and Delete,
		' while Edit and Find keep the values just set.
		If gUserRole = "AUDIT" Then
			FrmMain.FToolBarAdd.Enabled = False
			FrmMain.FToolBarDelete.Enabled = False    ' удаление запрещено
		End If

	End Sub

	Private Sub GridVALW_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVALW.CurrentCellChanged
		' Highlights the whole current row. The check skips an index of -1, which the grid reports
		' when there is no current row.
		If FGrid.CurrentRowIndex >= 0 Then
			FGrid.Select(FGrid.CurrentRowIndex)
		End If
		If strLastMDIForm.ToString.Trim.ToUpper = "FrmVALW".ToUpper Then
			FrmMain.FStatusBarPanel.Text = IIf(VALWCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VALWCount.ToString
		End If
	End Sub

	Private Sub GridVALW_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVALW.DoubleClick
		' Set before the modal dialog is created. ShowDialog blocks until the dialog closes, and
		' the list is not refilled here afterwards.
		ValwAdd = False

        Dim nForm As New FrmVALWD
		nForm.ShowDialog()

	End Sub

	Private Sub FrmVALW_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
		' These stay off until the next Activated sets them again.
		FrmMain.FToolBarAdd.Enabled = False     ' добавление не разрешено 
		FrmMain.FToolBarEdit.Enabled = False    ' редактирование не разрешено
		FrmMain.FToolBarDelete.Enabled = False    ' удаление не разрешено
		FrmMain.FToolBarFind.Enabled = False
	End Sub


	Private Sub GridVALW_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridVALW.Paint
		' Reselects the current row on every repaint, so the row highlight is restored each time
		' the grid redraws.
		If FGrid.CurrentRowIndex >= 0 Then
			FGrid.Select(FGrid.CurrentRowIndex)
		End If
	End Sub
End Class
