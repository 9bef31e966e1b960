Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic

Partial Public Class FrmConfirm_Doc

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Shared FGrid As DataGrid

    Private Sub FrmConfirm_Doc_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Hiding the window leaves no current record to show, so the status bar is cleared.
        FrmMain.FStatusBarPanel.Text = ""

        ' Closing is cancelled and the form only hidden, so the instance and FGrid stay alive.
        ' Load runs once per instance, so showing the window again does not reload the list.
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub FrmConfirm_Doc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' FillGridConfirm_Doc is Shared and works only through FGrid, so it must not be called
        ' before this form has loaded at least once.
        FGrid = GridConfirm_Doc
        FillGridConfirm_Doc()

    End Sub

    Public Shared Sub FillGridConfirm_Doc()
        Dim grid_dataset As New DataSet
        Dim grid_data_adapter As SqlDataAdapter

        Try
            grid_data_adapter = New SqlDataAdapter("EXECUTE " & "U_CONFIRM_DOC_NAMES_SELECT ", gConString)
            grid_data_adapter.Fill(grid_dataset, "CONFIRM_DOC_NAMES")
            FGrid.TableStyles.Clear()
            FGrid.DataSource = grid_dataset
            FGrid.DataMember = "CONFIRM_DOC_NAMES"
            CONFIRM_DOCCount = grid_dataset.Tables(0).Rows.Count
            ' The status bar is touched only while this window is the last active one. For
            ' example, current row index 4 of 12 rows shows "5 / 12", and an empty list shows "0 /
            ' 0".
            If strLastMDIForm.ToString.Trim().ToUpper = "FrmConfirm_Doc".ToUpper Then FrmMain.FStatusBarPanel.Text = IIf(CONFIRM_DOCCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & CONFIRM_DOCCount.ToString

            ' Задать стиль таблицы грида и привязать его к гриду
            Dim GridTableStyle As New DataGridTableStyle
            ' Declared as Object so that, with Option Strict Off, width and format are resolved by
            ' late binding at run time.
            Dim GridTextBoxColumn As Object
            Dim I As Integer

            ' Задание стилей таблицы
            ' Разрешить сортировку
            GridTableStyle.AllowSorting = True
            ' Только чтение
            GridTableStyle.ReadOnly = True
            ' Видимость заглавий колонок
            GridTableStyle.ColumnHeadersVisible = True
            ' Имя таблицы
            GridTableStyle.MappingName = "CONFIRM_DOC_NAMES"
            ' Видимость заглавий строк
            GridTableStyle.RowHeadersVisible = True
            ' Шрифт
            GridTableStyle.HeaderFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
            ' Фон
            GridTableStyle.AlternatingBackColor = Color.LightGray
            GridTableStyle.BackColor = Color.WhiteSmoke
            ' Высота строчки
            GridTableStyle.PreferredRowHeight = 19

            ' Создать стиль для каждой колонки и добавить его в столбец стилей таблицы
            For I = 0 To grid_dataset.Tables(0).Columns.Count - 1
                ' Создать столбец
                GridTextBoxColumn = New DataGridTextBoxColumn
                'Что-то не очень красиво, но а по другому не получается
                ' Только для чтения
                GridTextBoxColumn.ReadOnly = True
                ' Null текст
                GridTextBoxColumn.NullText = ""
                ' Выравнивание
                GridTextBoxColumn.Alignment = HorizontalAlignment.Left
                ' Only KOD, D_BEGIN, D_END and NAMED get a column style. Any other column the
                ' procedure returns is not shown, because the table style lists only these.
                Select Case VB.Trim$(grid_dataset.Tables(0).Columns(I).ColumnName)
                    Case "KOD"
                        ' Заголовок
                        GridTextBoxColumn.HeaderText = "Код" & vbNewLine & "документа"
                        ' Назначить столбцу таблицу и колонку
                        GridTextBoxColumn.MappingName = "KOD"
                        ' Ширина колонки
                        GridTextBoxColumn.width = 70
                        GridTextBoxColumn.Alignment = HorizontalAlignment.Center
                        ' Добавить это в столбец стилей таблицы
                        GridTableStyle.GridColumnStyles.Add(GridTextBoxColumn)
                    Case "D_BEGIN"
                        ' Заголовок
                        GridTextBoxColumn.HeaderText = "Дата" & vbNewLine & "начала действия" & vbNewLine & "кода документа"
                        ' Назначить столбцу таблицу и колонку
                        GridTextBoxColumn.MappingName = "D_BEGIN"
                        ' Ширина колонки
                        GridTextBoxColumn.width = 100
                        GridTextBoxColumn.format = "dd.MM.yyyy"
                        GridTextBoxColumn.Alignment = HorizontalAlignment.Center

                        ' Добавить это в столбец стилей таблицы
                        GridTableStyle.GridColumnStyles.Add(GridTextBoxColumn)
                    Case "D_END"
                        ' Заголовок
                        GridTextBoxColumn.HeaderText = "Дата" & vbNewLine & "окончания действия" & vbNewLine & "кода документа"
                        ' Назначить столбцу таблицу и колонку
                        GridTextBoxColumn.MappingName = "D_END"
                        ' Ширина колонки
                        GridTextBoxColumn.width = 100
                        GridTextBoxColumn.format = "dd.MM.yyyy"
                        GridTextBoxColumn.Alignment = HorizontalAlignment.Center

                        ' Добавить это в столбец стилей таблицы
                        GridTableStyle.GridColumnStyles.Add(GridTextBoxColumn)
                    Case "NAMED"
                        ' Заголовок
                        GridTextBoxColumn.HeaderText = "Наименование документа"
                        ' Назначить столбцу таблицу и колонку
                        GridTextBoxColumn.MappingName = "NAMED"
                        ' Width = ширина колонки
                        GridTextBoxColumn.width = 2200
                        ' Добавить это в столбец стилей таблицы
                        GridTableStyle.GridColumnStyles.Add(GridTextBoxColumn)
                End Select
            Next

            ' Присвоить стиль таблицы гриду
            ' Всех хлопот то
            FGrid.TableStyles.Clear()
            ' The style takes effect only because its MappingName matches the table name passed to
            ' Fill and DataMember.
            FGrid.TableStyles.Add(GridTableStyle)

        Catch ex As Exception
            ' Errors are reported and swallowed. If the fill fails, the grid keeps its previous
            ' data and the record count is left unchanged.
            MsgError("Ошибка при выполнении хранимой процедуры U_CONFIRM_DOC_NAMES_SELECT: " & vbCrLf & ex.Message.ToString, "Справочник видов подтверждающих документов")

        Finally
            ' Runs after both success and failure.
            gConString.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Me.Tag is "FrmConfirm_Doc", the value the checks in the fill and cell-change code compare
    ''' against, so the Tag and those strings must stay equal.
    ''' </summary>
    Private Sub FrmConfirm_Doc_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Обновить источник активного окна
        strLastMDIForm = Me.Tag
        ' Показать текущую запись и количество записей в строке состояния
        FrmMain.FStatusBarPanel.Text = IIf(CONFIRM_DOCCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & CONFIRM_DOCCount.ToString

        'Обновить состояние кнопок на панели
        FrmMain.FToolBarAdd.Enabled = False
        ' The list is read-only, so of the main toolbar buttons only Find stays enabled.
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False

        FrmMain.FToolBarLoadKurs.Enabled = False
        FrmMain.FToolBarFind.Enabled = True
    End Sub

    Private Sub GridConfirm_Doc_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridConfirm_Doc.CurrentCellChanged
        ' Selects the whole current row so that it is highlighted, not just one cell.
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)

        If strLastMDIForm.ToString.Trim().ToUpper = "FrmConfirm_Doc".ToUpper Then
            FrmMain.FStatusBarPanel.Text = IIf(CONFIRM_DOCCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & CONFIRM_DOCCount.ToString
        End If

    End Sub

    Private Sub FrmConfirm_Doc_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        'Кнопка "Добавить запись" отжата
        FrmMain.FToolBarAdd.Enabled = False
        'Кнопка "Редактировать запись" отжата
        FrmMain.FToolBarEdit.Enabled = False
        'Кнопка "Удалить запись" отжата
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False

        'Кнопка "Найти запись" отжата
        FrmMain.FToolBarFind.Enabled = False
    End Sub

    ''' <summary>
    ''' The row highlight is re-applied on every repaint of the grid.
    ''' </summary>
    Private Sub GridConfirm_Doc_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridConfirm_Doc.Paint
        If FGrid.CurrentRowIndex >= 0 Then FGrid.Select(FGrid.CurrentRowIndex)
    End Sub

End Class
