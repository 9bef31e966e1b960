Option Explicit On 

Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared

Namespace VELVATIX
Partial Class FrmFindBIK_SWIFT

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Region 'Описание переменных'"


    ''' <summary>
    ''' Set to GridBIKandSWIFT in Load; every fill and handler goes through it.
    ''' </summary>
    Dim FGrid As DataGrid       'Текущий грид формы
    ''' <summary>
    ''' Rows visible in the grid after the last successful fill; for agreements, counted after
    ''' RowFilter. It stays 0 until a fill succeeds.
    ''' </summary>
    Dim FGridCount As Integer   'Количество строк в таблице после выполнения запроса

    ''' <summary>
    ''' Replaced by the table's DefaultView on each agreement fill; the initial instance is never
    ''' bound.
    ''' </summary>
    Dim DV As New DataView
    ''' <summary>
    ''' One table style shared by all fill procedures. Its column styles are cleared and rebuilt on
    ''' each fill, and it is the lookup table for GetColNumberByName.
    ''' </summary>
    Dim ts As New DataGridTableStyle
    ''' <summary>
    ''' Number of column styles currently in ts; each fill resets it to 0 and counts up as it adds
    ''' styles.
    ''' </summary>
    Dim tsColumnsCount As Integer = 0
#End Region

#Region " Region 'Инициализация формы'"


    Private Sub FrmFindBIK_SWIFT_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' --------------------------------------------------------------------------------------------
        ' Событие генерируется при закрытии формы (перед ее выгрузкой) форма "Поиск" (BNKSEEK, SWIFT)
        ' --------------------------------------------------------------------------------------------

        Me.Close()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Load dispatches on Tag, so the caller must set Tag to "SWIFT", "BIK", "DOGOVOR_CONTRACT",
    ''' "DOGOVOR_CREDIT" (or one of the tags LoadDogovorTag handles) before showing the form. The comparison is exact. For the agreement modes,
    ''' the resident, the passport and the saved agreement are read from fields of FrmPS_Contract or
    ''' FrmPS_Credit, which must already be filled.
    ''' </summary>
    Private Sub FrmFindBIK_SWIFT_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '----------------------------------------------------------------------------------------
        'Событие генерируется при интерактивной загрузке формы "Поиск" (SWIFT, BIK, DOGOVOR_xx)
        '----------------------------------------------------------------------------------------

        Dim Message As String = ""               'Сообщение

        'Настройка переменных
        FGrid = GridBIKandSWIFT
        ' Hidden by default. Only the agreement modes show it, and only when the first fill
        ' returned rows.
        ChkNotAllDOG.Visible = False
        If Me.Tag = "SWIFT" Then                       'Заполнение грида SWIFT
            Me.Text = "Справочник СВИФТ"
            FillGridSWIFT()
            ' With an empty directory the search group is disabled, so the find buttons and the
            ' case option cannot act on an empty grid.
            If FGridCount = 0 Then
                GroupBox1.Enabled = False
                Message = Message + "Справочник СВИФТ пуст. " + _
                    vbNewLine + "Для заполнения справочника стартуйте приложение " + _
                    Chr(34) + "Нормативно-справочная информация" + Chr(34) + " (NSI.EXE)" + _
                    vbNewLine + "и заполните справочник с помощью загрузки из файла SW_LIST.dbf."
                MsgBox(Message, MsgBoxStyle.Information, Me.Text)
            End If
        ElseIf Me.Tag = "BIK" Then                     'Заполнение грида BIK
            Me.Text = "Справочник БИК"
            FillGridBIK()
            If FGridCount = 0 Then
                GroupBox1.Enabled = False
                Message = Message + "Справочник БИК пуст. " + _
                    vbNewLine + "Для заполнения справочника стартуйте приложение " + _
                    Chr(34) + "Нормативно-справочная информация" + Chr(34) + " (NSI.EXE)" + _
                    vbNewLine + "и заполните справочник с помощью загрузки из файла BNKSEEK.dbf."
                MsgBox(Message, MsgBoxStyle.Information, Me.Text)
            End If
        ElseIf Me.Tag = "DOGOVOR_CONTRACT" Then        'Заполнение грида договоров
            Me.Text = "Контракты"
            ' "1" selects contracts and "5" credit agreements. FillGridDOGOVOR uses the same code
            ' to choose the column header wording.
            FillGridDOGOVOR("1", FrmPS_Contract.RESIDENT_ID_Saved, FrmPS_Contract.ID_Saved, FrmPS_Contract.DOG_ID_Saved, FrmPS_Contract.DOG_NPP_Saved)
            If FGridCount = 0 Then
                GroupBox1.Enabled = False
                MsgBox("Не найдено ни одного Контракта.", MsgBoxStyle.Information, Me.Text)
            Else
                ChkNotAllDOG.Visible = True
            End If
        ElseIf Me.Tag = "DOGOVOR_CREDIT" Then        'Заполнение грида договоров
            Me.Text = "Кредитные договоры"
            FillGridDOGOVOR("5", FrmPS_Credit.RESIDENT_ID_Saved, FrmPS_Credit.ID_Saved, FrmPS_Credit.DOG_ID_Saved, FrmPS_Credit.DOG_NPP_Saved)
            If FGridCount = 0 Then
                GroupBox1.Enabled = False
                MsgBox("Не найдено ни одного Кредитного договора.", MsgBoxStyle.Information, Me.Text)
            Else
                ChkNotAllDOG.Visible = True
            End If
        ElseIf LoadDogovorTag() Then                 'договоры для ПС по 138-И и для Платежа
        Else
            ' Any other tag leaves the grid unfilled and the search group enabled.
            Common.MsgError("Необработанный тэг формы: " + Me.Tag.ToString, "Сообщение для программиста")
            Exit Sub
        End If

    End Sub

#End Region

#Region " Region 'Заполнение гридов'"


    ''' <summary>
    ''' Loads the SWIFT directory from U_SWIFT_SELECT into a new DataSet, binds table "SWIFT" and
    ''' shows three columns: KOD, NAMEB and KODS. btnSelect_Click reads exactly these three, so none
    ''' of them may lose its style.
    ''' </summary>
    Private Sub FillGridSWIFT()
        ' --------------------------------------------
        ' Процедура заполнения грида по таблице SWIFT
        ' --------------------------------------------

        Dim DA As SqlClient.SqlDataAdapter      'Устанавливает связь с бд и обеспечивает целостность данных при обновлении
        Dim DS As New DataSet                   'Контейнер в памяти, для хранения данных полученных из бд
        Dim cntr As Integer                     'Переменная счетчик
        Dim col As Object                       'Колонка датагрида
        Dim fldName As String                   'Название поля таблицы


        ' If Fill throws, the error is shown and FGridCount keeps its previous value, which is 0
        ' on first load. Load then also disables the search group and shows the "directory empty"
        ' message.
        Try

            '---------------------------------------------------------------------
            'Обращение к хранимой процедуре и заполнение объекта DataSet
            DA = New SqlClient.SqlDataAdapter("EXECUTE U_SWIFT_SELECT ", gConString)
            DA.Fill(DS, "SWIFT")
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Устанавливаем свойства грида
            FGrid.TableStyles.Clear()                                                       'Очищаем стили таблиц в интерфейсном гриде  
            FGrid.DataSource = DS                                                           'DataSource у грида должен быть полным (иначе событие CurrentChanged грида будет постоянно вызываться при сравнивании DS.Tables(0)
            FGrid.DataMember = "SWIFT"                                                      'Имя таблицы в DataSetе которую мы хотим засунуть в грид 
            ts.GridColumnStyles.Clear()                                                     'Очищаем стили колонок в стилях таблиц
            tsColumnsCount = 0                                                              'У стилей таблиц не должно быть ни одной колонки
            ts.AllowSorting = True                                                          'Разрешаем сортировку по бороздкам
            ts.ReadOnly = True                                                              'Таблица в гриде не может быть отредактирована
            ts.ColumnHeadersVisible = True                                                  'Видимость заголовков колонок таблицы
            ' This must equal the table name given to DA.Fill ("SWIFT"). The grid applies a table
            ' style only to the list whose name matches. Otherwise it shows default columns, and
            ' the indexes found through ts no longer match what is on screen.
            ts.MappingName = "SWIFT"                                                        'Mapping имя таблицы DataSeta
            ts.RowHeadersVisible = True                                                      'Видимость заголовков строк таблицы
            ts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            ts.AlternatingBackColor = Color.LightGray                                       'Цвет фона нечетных строк таблицы
            ts.BackColor = Color.WhiteSmoke                                                 'Цвет фона четных строк таблицы
            ts.PreferredRowHeight = 19                                                      'Высота строки таблицы
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Получаем количество строк, возвращенных запросом
            FGridCount = DS.Tables(0).Rows.Count
            ' The status text is "current row / total" and the row is 1-based. For example, the
            ' third of 120 rows shows "3 / 120", and an empty result shows "0 / 0".
            StatusBarPanel1.Text = IIf(FGridCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & FGridCount.ToString   'Запись в строке состояния количества строк (полученных после выполнения текущего запроса)
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Создаем колонки грида согласно его table style
            For cntr = 0 To DS.Tables(0).Columns.Count - 1                                          'Цикл по колонкам DataSeta
                ' Only columns named in the If chain below receive a style. Once ts has column
                ' styles, the grid shows just those, so any other column returned by the procedure
                ' stays hidden. col is declared Object, so these property assignments are
                ' late-bound, and a misspelt property name fails only when the line runs.
                col = New DataGridTextBoxColumn()                                                   'Создаем экземпляр колонки
                col.ReadOnly = True                                                                 'Колонка должна быть только для просмотра
                col.NullText = ""                                                                   'Не отображать NULL значения
                col.Alignment = HorizontalAlignment.Left                                            'Выравнивание колонки
                fldName = Trim(DS.Tables(0).Columns(cntr).ColumnName)                               'Получаем название колонки таблицы
                If fldName = "KOD" Then
                    col.HeaderText = "Код СВИФТ"                                                    'Текст заголовка колонки в гриде
                    col.MappingName = "KOD"                                                         'Указываем имя поля в гриде
                    col.width = 100                                                                 'Устанавливаем ширину колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    ' tsColumnsCount must equal the number of styles added to ts, because both are
                    ' handed together to GetColNumberByName and PositionInGrid2.
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "NAMEB" Then
                    col.HeaderText = "Наименование участника системы СВИФТ"                         'Текст заголовка колонки в гриде
                    col.MappingName = "NAMEB"                                                       'Указываем имя поля в гриде
                    col.width = 300                                                                 'Устанавливаем ширину колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "KODS" Then
                    col.HeaderText = "Код страны"                                                   'Текст заголовка колонки в гриде
                    col.MappingName = "KODS"                                                        'Указываем имя поля в гриде
                    col.width = 100                                                                 'Устанавливаем ширину колонки
                    col.Alignment = HorizontalAlignment.Center                                      'Выравнивание колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                End If
            Next cntr                                                                               'Увеличиваем счетчик по колонкам DataSeta
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Присоединяем стили таблиц к гриду
            FGrid.TableStyles.Clear()                                                           'Очищаем стили таблиц в интерфейсном гриде  
            FGrid.TableStyles.Add(ts)                                                           'Присоединяем стили таблиц к гриду
            '---------------------------------------------------------------------

        Catch ex As Exception
            Common.MsgError("Ошибка чтения информации из таблицы SWIFT." + vbNewLine + ex.Message.ToString, "Справочник СВИФТ")
        Finally
            ' Fill opens a closed connection itself and closes it again. Closing gConString in
            ' Finally leaves the shared connection closed on both the success and the error path.
            gConString.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Loads the resident's contracts (pVID_KONTR "1") or credit agreements (any other value; the
    ''' callers pass "5") into a DataView. It then builds the column styles and moves to the row
    ''' matching pDOG_ID and pDOG_NPP. pPS_ID is used only by the filter. This runs from Load and
    ''' again on every toggle of ChkNotAllDOG, each time querying the database anew.
    ''' </summary>
    Private Sub FillGridDOGOVOR(ByVal pVID_KONTR As String, ByVal pRESIDENT_ID As Integer, ByVal pPS_ID As Integer, _
        ByVal pDOG_ID As Integer, ByVal pDOG_NPP As Integer)
        ' -----------------------------------------------------
        ' Процедура заполнения грида по таблице U_DOGOVOR
        ' -----------------------------------------------------
        ' Используется объекта DataSet.
        ' При повторном выборе из таблицы старые данные не уничтожаются,
        ' если последующий запрос не выполнился успешно
        ' -----------------------------------------------------
        Dim DA As SqlClient.SqlDataAdapter      'Устанавливает связь с бд и обеспечивает целостность данных при обновлении
        Dim DS As New DataSet                   'Контейнер в памяти, для хранения данных полученных из бд
        Dim cntr As Integer                     'Переменная счетчик
        Dim col As Object                       'Колонка датагрида
        Dim fldName As String                   'Название поля таблицы

        Try

            '---------------------------------------------------------------------
            'Обращение к хранимой процедуре и заполнение объекта DataSet
            DA = New SqlClient.SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_BY_ID " + _
                " @RESIDENT_ID = @RESIDENT_ID" + _
                ", @VID_KONTR   = @VID_KONTR" + _
                ", @DOG_ID      = 0", _
                gConString)
            DA.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", pRESIDENT_ID.ToString)
            DA.SelectCommand.Parameters.AddWithValue("@VID_KONTR", pVID_KONTR.ToString)
            DA.Fill(DS, "U_DOGOVOR")
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Устанавливаем свойства грида
            DV = DS.Tables(0).DefaultView                                                   'Перекладываем данные полученные из запроса в DV
            ' When the box is checked, the view keeps only agreements with no passport (PS_ID is
            ' null), with a closed last passport (D_CLOSE is set), or tied to the passport being
            ' edited (pPS_ID). These are exactly the rows on which GridSWIFT_CurrentCellChanged
            ' leaves "Выбрать" enabled, so the filtered list holds only selectable rows. When the
            ' box is unchecked, the filter is cleared and every fetched row shows.
            If ChkNotAllDOG.Checked Then
                DV.RowFilter = "PS_ID IS NULL OR D_CLOSE IS NOT NULL OR PS_ID = " & pPS_ID.ToString
            Else
                DV.RowFilter = ""
            End If
            FGrid.TableStyles.Clear()                                                       'Очищаем стили таблиц в интерфейсном гриде  
            ' Binding to the view rather than the DataSet makes RowFilter affect what the grid
            ' shows; no DataMember is set for a view.
            FGrid.DataSource = DV                                                           'DataSource у грида должен быть полным (иначе событие CurrentChanged грида будет постоянно вызываться при сравнивании DS.Tables(0)
            ts.GridColumnStyles.Clear()                                                     'Очищаем стили колонок в стилях таблиц
            tsColumnsCount = 0                                                              'У стилей таблиц не должно быть ни одной колонки
            ts.AllowSorting = True                                                          'Разрешаем сортировку по бороздкам
            ts.ReadOnly = True                                                              'Таблица в гриде не может быть отредактирована
            ts.ColumnHeadersVisible = True                                                  'Видимость заголовков колонок таблицы
            ' "U_DOGOVOR" is the table name given to DA.Fill, and the DataView reports that name.
            ' The style therefore matches even though the source is the view rather than the
            ' DataSet.
            ts.MappingName = "U_DOGOVOR"                                                    'Mapping имя таблицы DataSeta
            ts.RowHeadersVisible = True                                                      'Видимость заголовков строк таблицы
            ts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            ts.AlternatingBackColor = Color.LightGray                                       'Цвет фона нечетных строк таблицы
            ts.BackColor = Color.WhiteSmoke                                                 'Цвет фона четных строк таблицы
            ts.PreferredRowHeight = 19                                                      'Высота строки таблицы
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Получаем количество строк, возвращенных запросом
            FGridCount = DV.Count
            ' This only sets the initial state. The next CurrentCellChanged re-enables the button
            ' and applies the per-row check.
            If FGridCount > 0 Then
                btnSelect.Enabled = True
            Else
                btnSelect.Enabled = False
            End If
            StatusBarPanel1.Text = IIf(FGridCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & FGridCount.ToString   'Запись в строке состояния количества строк (полученных после выполнения текущего запроса)
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Создаем колонки грида согласно его table style
            For cntr = 0 To DS.Tables(0).Columns.Count - 1                                          'Цикл по колонкам DataSeta
                col = New DataGridTextBoxColumn()                                                   'Создаем экземпляр колонки
                col.ReadOnly = True                                                                 'Колонка должна быть только для просмотра
                col.NullText = ""                                                                   'Не отображать NULL значения
                col.Alignment = HorizontalAlignment.Left                                            'Выравнивание колонки
                fldName = Trim(DS.Tables(0).Columns(cntr).ColumnName)                               'Получаем название колонки таблицы
                If fldName = "DOG_ID" Then
                    col.HeaderText = "DOG_ID"                                                       'Текст заголовка колонки в гриде
                    col.MappingName = "DOG_ID"                                                      'Указываем имя поля в гриде
                    ' Width 0 hides the key, but the style must still be added. GetColNumberByName
                    ' looks columns up in ts, so DOG_ID, DOG_NPP and PS_ID can be reached by
                    ' btnSelect_Click, the cell-change checks and PositionInGrid2 only while they
                    ' have a style here.
                    col.width = 0                                                                   'Устанавливаем ширину колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "DOG_NPP" Then
                    col.HeaderText = "DOG_NPP"                                                      'Текст заголовка колонки в гриде
                    col.MappingName = "DOG_NPP"                                                     'Указываем имя поля в гриде
                    col.width = 0                                                                   'Устанавливаем ширину колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "PS_ID" Then
                    col.HeaderText = "PS_ID"                                                        'Текст заголовка колонки в гриде
                    col.MappingName = "PS_ID"                                                       'Указываем имя поля в гриде
                    col.width = 0                                                                   'Устанавливаем ширину колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "VID_KONTR" Then
                    ' Trim makes " 1" count as a contract; any other value gets the
                    ' credit-agreement wording.
                    If pVID_KONTR.Trim = "1" Then
                        col.HeaderText = "Вид" + vbCrLf + "контракта"                               'Текст заголовка колонки в гриде
                    Else
                        col.HeaderText = "Вид" + vbCrLf + "кредитного договора"                     'Текст заголовка колонки в гриде
                    End If
                    col.MappingName = "VID_KONTR"                                                   'Указываем имя поля в гриде
                    col.width = 30                                                                  'Устанавливаем ширину колонки
                    col.Alignment = HorizontalAlignment.Center                                      'Выравнивание колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "N_KONTR" Then
                    If pVID_KONTR.Trim = "1" Then
                        col.HeaderText = "Номер" + vbCrLf + "контракта"                             'Текст заголовка колонки в гриде
                    Else
                        col.HeaderText = "Номер" + vbCrLf + "кредитного договора"                   'Текст заголовка колонки в гриде
                    End If
                    col.MappingName = "N_KONTR"                                                     'Указываем имя поля в гриде
                    col.width = 180                                                                 'Устанавливаем ширину колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "D_KONTR" Then
                    If pVID_KONTR.Trim = "1" Then
                        col.HeaderText = "Дата" + vbCrLf + "контракта"                              'Текст заголовка колонки в гриде
                    Else
                        col.HeaderText = "Дата" + vbCrLf + "кредитного договора"                    'Текст заголовка колонки в гриде
                    End If
                    col.MappingName = "D_KONTR"                                                     'Указываем имя поля в гриде
                    col.width = 100                                                                 'Устанавливаем ширину колонки
                    col.Alignment = HorizontalAlignment.Center                                      'Выравнивание колонки
                    ' Day and month always take two digits and are separated by dots, followed by
                    ' the four-digit year.
                    col.Format = "dd.MM.yyyy"                                                       'Устанавливаем формат вывода дат
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "N_DOPSOGL" Then
                    col.HeaderText = "Номер" + vbCrLf + "дополнительного соглашения"                'Текст заголовка колонки в гриде
                    col.MappingName = "N_DOPSOGL"                                                   'Указываем имя поля в гриде
                    col.width = 180                                                                 'Устанавливаем ширину колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "D_DOPSOGL" Then
                    col.HeaderText = "Дата" + vbCrLf + "дополнительного соглашения"                 'Текст заголовка колонки в гриде
                    col.MappingName = "D_DOPSOGL"                                                   'Указываем имя поля в гриде
                    col.width = 100                                                                 'Устанавливаем ширину колонки
                    col.Alignment = HorizontalAlignment.Center                                      'Выравнивание колонки
                    col.Format = "dd.MM.yyyy"                                                       'Устанавливаем формат вывода дат
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "KVALK" Then
                    If pVID_KONTR.Trim = "1" Then
                        col.HeaderText = "Код" + vbCrLf + "валюты контракта"                        'Текст заголовка колонки в гриде
                    Else
                        col.HeaderText = "Код валюты" + vbCrLf + "кредитного договора"              'Текст заголовка колонки в гриде
                    End If
                    col.MappingName = "KVALK"                                                       'Указываем имя поля в гриде
                    col.width = 100                                                                 'Устанавливаем ширину колонки
                    col.Alignment = HorizontalAlignment.Center                                      'Выравнивание колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "SUMK" Then
                    If pVID_KONTR.Trim = "1" Then
                        col.HeaderText = "Сумма" + vbCrLf + "контракта"                             'Текст заголовка колонки в гриде
                    Else
                        col.HeaderText = "Сумма" + vbCrLf + "кредитного договора"                   'Текст заголовка колонки в гриде
                    End If
                    col.MappingName = "SUMK"                                                        'Указываем имя поля в гриде
                    col.width = 120                                                                 'Устанавливаем ширину колонки
                    col.Alignment = HorizontalAlignment.Right                                       'Выравнивание колонки
                    ' N2 shows two decimals with the current culture's group separators; for
                    ' example, 1234567.5 shows as 1,234,567.50 under en-US.
                    col.format = "N2"                                                               'Формат отображения дробного числа
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "D_END" Then
                    col.HeaderText = "Дата завершения" + vbCrLf + "исполнения обязательств"         'Текст заголовка колонки в гриде
                    col.MappingName = "D_END"                                                       'Указываем имя поля в гриде
                    col.width = 100                                                                 'Устанавливаем ширину колонки
                    col.Alignment = HorizontalAlignment.Center                                      'Выравнивание колонки
                    col.format = "dd.MM.yyyy"                                                       'Формат отображения дат
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "N_PS" Then
                    col.HeaderText = "Номер" + vbCrLf + "последнего ПС"                             'Текст заголовка колонки в гриде
                    col.MappingName = "N_PS"                                                        'Указываем имя поля в гриде
                    col.width = 140                                                                 'Устанавливаем ширину колонки
                    col.Alignment = HorizontalAlignment.Right                                       'Выравнивание колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "D_PS" Then
                    col.HeaderText = "Дата" + vbCrLf + "последнего ПС"                              'Текст заголовка колонки в гриде
                    col.MappingName = "D_PS"                                                        'Указываем имя поля в гриде
                    col.width = 100                                                                 'Устанавливаем ширину колонки
                    col.Alignment = HorizontalAlignment.Center                                      'Выравнивание колонки
                    col.format = "dd.MM.yyyy"                                                       'Формат отображения дат
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "D_CLOSE" Then
                    col.HeaderText = "Дата закрытия" + vbCrLf + "последнего ПС"                    'Текст заголовка колонки в гриде
                    col.MappingName = "D_CLOSE"                                                     'Указываем имя поля в гриде
                    col.width = 100                                                                 'Устанавливаем ширину колонки
                    col.Alignment = HorizontalAlignment.Center                                      'Выравнивание колонки
                    col.format = "dd.MM.yyyy"                                                       'Формат отображения дат
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "NAMEP" Then
                    col.HeaderText = "Наименование" + vbCrLf + "иностранного контрагента"          'Текст заголовка колонки в гриде
                    col.MappingName = "NAMEP"                                                       'Указываем имя поля в гриде
                    col.width = 140                                                                 'Устанавливаем ширину колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "KODS" Then
                    col.HeaderText = "Код страны" + vbCrLf + "иностранного контрагента"            'Текст заголовка колонки в гриде
                    col.MappingName = "KODS"                                                        'Указываем имя поля в гриде
                    col.width = 100                                                                 'Устанавливаем ширину колонки
                    col.Alignment = HorizontalAlignment.Center                                      'Выравнивание колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                End If
            Next cntr                                                                               'Увеличиваем счетчик по колонкам DataSeta
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Присоединяем стили таблиц к гриду
            FGrid.TableStyles.Clear()                                                           'Очищаем стили таблиц в интерфейсном гриде  
            FGrid.TableStyles.Add(ts)                                                           'Присоединяем стили таблиц к гриду
            '---------------------------------------------------------------------

            'Выводим на передний план текущую строку по ID Контракта
            VELVATIX.REFRESH.PositionInGrid2("FrmFindBIK_SWIFT(DOGOVOR)", 0, FGrid, FGridCount, ts, tsColumnsCount, "DOG_ID", pDOG_ID, "DOG_NPP", pDOG_NPP)

        Catch ex As Exception
            Common.MsgError("Ошибка при выполнении процедуры U_DOGOVOR_SELECT_BY_ID." + vbNewLine + ex.Message.ToString, "Справочник СВИФТ")
        Finally
            gConString.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Loads the BIK directory from U_BIK_SELECT into table "BIK" with columns KOD, REGNB, NAMEB
    ''' and NAMEB_S. btnSelect_Click reads KOD and NAMEB, so those two must keep their styles.
    ''' </summary>
    Private Sub FillGridBIK()
        ' ---------------------------------------------
        ' Процедура заполнения грида по таблице BNKSEEK
        ' ---------------------------------------------
        ' Используется объекта DataSet.
        ' При повторном выборе из таблицы старые данные не уничтожаются,
        ' если последующий запрос не выполнился успешно
        ' ---------------------------------------------
        Dim DA As SqlClient.SqlDataAdapter      'Устанавливает связь с бд и обеспечивает целостность данных при обновлении
        Dim DS As New DataSet                   'Контейнер в памяти, для хранения данных полученных из бд
        Dim cntr As Integer                     'Переменная счетчик
        Dim col As Object                       'Колонка датагрида
        Dim fldName As String                   'Название поля таблицы

        Try

            '---------------------------------------------------------------------
            'Обращение к хранимой процедуре и заполнение объекта DataSet
            DA = New SqlClient.SqlDataAdapter("EXECUTE U_BIK_SELECT ", gConString)
            DA.Fill(DS, "BIK")
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Устанавливаем свойства грида
            FGrid.TableStyles.Clear()                                                       'Очищаем стили таблиц в интерфейсном гриде  
            FGrid.DataSource = DS                                                           'DataSource у грида должен быть полным (иначе событие CurrentChanged грида будет постоянно вызываться при сравнивании DS.Tables(0)
            FGrid.DataMember = "BIK"                                                        'Имя таблицы в DataSetе которую мы хотим засунуть в грид 
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Получаем количество строк, возвращенных запросом
            FGridCount = DS.Tables(0).Rows.Count
            StatusBarPanel1.Text = IIf(FGridCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & FGridCount.ToString   'Запись в строке состояния количества строк (полученных после выполнения текущего запроса)
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Настраиваем стили таблицы
            ts.GridColumnStyles.Clear()                                                     'Очищаем стили колонок в стилях таблиц
            tsColumnsCount = 0                                                              'У стилей таблиц не должно быть ни одной колонки
            ts.AllowSorting = True                                                          'Разрешаем сортировку по бороздкам
            ts.ReadOnly = True                                                              'Таблица в гриде не может быть отредактирована
            ts.ColumnHeadersVisible = True                                                  'Видимость заголовков колонок таблицы
            ' This must equal the table name "BIK" given to DA.Fill, or the grid ignores this
            ' style.
            ts.MappingName = "BIK"                                                          'Mapping имя таблицы DataSeta
            ts.RowHeadersVisible = True                                                      'Видимость заголовков строк таблицы
            ts.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            ts.AlternatingBackColor = Color.LightGray                                       'Цвет фона нечетных строк таблицы
            ts.BackColor = Color.WhiteSmoke                                                 'Цвет фона четных строк таблицы
            ts.PreferredRowHeight = 19                                                      'Высота строки таблицы
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Создаем колонки грида согласно его table style
            For cntr = 0 To DS.Tables(0).Columns.Count - 1                                          'Цикл по колонкам DataSeta
                col = New DataGridTextBoxColumn()                                                   'Создаем экземпляр колонки
                col.ReadOnly = True                                                                 'Колонка должна быть только для просмотра
                col.NullText = ""                                                                   'Не отображать NULL значения
                col.Alignment = HorizontalAlignment.Left                                            'Выравнивание колонки
                fldName = Trim(DS.Tables(0).Columns(cntr).ColumnName)                               'Получаем название колонки таблицы
                If fldName = "KOD" Then
                    col.HeaderText = "БИК"                                                          'Текст заголовка колонки в гриде
                    col.MappingName = "KOD"                                                         'Указываем имя поля в гриде
                    col.width = 70                                                                  'Устанавливаем ширину колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "REGNB" Then
                    col.HeaderText = "Регистрационный" + vbCrLf + "номер Банка"                    'Текст заголовка колонки в гриде
                    col.MappingName = "REGNB"                                                       'Указываем имя поля в гриде
                    col.width = 120                                                                 'Устанавливаем ширину колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "NAMEB" Then
                    col.HeaderText = "Полное наименование Банка"                                    'Текст заголовка колонки в гриде
                    col.MappingName = "NAMEB"                                                       'Указываем имя поля в гриде
                    col.width = 400                                                                 'Устанавливаем ширину колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                ElseIf fldName = "NAMEB_S" Then
                    col.HeaderText = "Сокращенное наименование Банка"                               'Текст заголовка колонки в гриде
                    col.MappingName = "NAMEB_S"                                                     'Указываем имя поля в гриде
                    col.width = 300                                                                 'Устанавливаем ширину колонки
                    ts.GridColumnStyles.Add(col)                                                    'Вставляем колонку в стили таблицы
                    tsColumnsCount += 1                                                             'Увеличиваем счетчик стилей колонок
                End If
            Next cntr                                                                               'Увеличиваем счетчик по колонкам DataSeta
            '---------------------------------------------------------------------

            '---------------------------------------------------------------------
            'Присоединяем стили таблиц к гриду
            FGrid.TableStyles.Clear()                                                           'Очищаем стили таблиц в интерфейсном гриде  
            FGrid.TableStyles.Add(ts)                                                           'Присоединяем стили таблиц к гриду
            '---------------------------------------------------------------------

        Catch ex As Exception
            Common.MsgError("Ошибка чтения информации из таблицы BIK." + vbNewLine + ex.Message.ToString, "Справочник БИК")
        Finally
            gConString.Close()
        End Try

    End Sub

#End Region

#Region " Region 'Работа с гридом'"


    ''' <summary>
    ''' Keeps the status bar, the full-row highlight and the enabled state of "Выбрать" in step with
    ''' the current row.
    ''' </summary>
    Private Sub GridSWIFT_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridBIKandSWIFT.CurrentCellChanged
        ' -----------------------------------------
        ' Событие генерируется при переходе в гриде
        ' на новую ячейку в форме "Поиск" (BIK, SWIFT)
        ' -----------------------------------------

        '-----------------------------------
        'Запись в строке состояния количества строк (полученных после выполнения текущего запроса). 
        'При значении FGridCount = 0 (в случае, когда число строк в таблице = 0) в строку состояния выводим 0. 
        '-----------------------------------
        StatusBarPanel1.Text = IIf(FGridCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & FGridCount.ToString
        '-----------------------------------
        'Синхронизация ряда выделенным (tabular)
        'Устанавливаем выделение на новых ячейках
        'Предохранитель от появления ошибки для Enter при проверки контракта
        '-----------------------------------
        If FGrid.CurrentRowIndex >= 0 Then
            ' Selecting the whole current row gives the full-row highlight. The CurrentRowIndex >=
            ' 0 test skips it when the grid has no current row.
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

        ' The button is re-enabled on every cell move and then disabled only by the agreement
        ' checks below. Its state therefore reflects the current row alone, never a row visited
        ' earlier.
        btnSelect.Enabled = True
        If Me.Tag = "DOGOVOR_CONTRACT" Then             'работа с гридом договоров (Контракты)
            ' Selection is blocked when the row already belongs to another passport that is still
            ' open: PS_ID is set, differs from the passport being edited, and D_CLOSE is empty.
            ' The order of the AndAlso terms matters. PS_ID is compared with ID_Saved only after
            ' the DBNull test, so a row with no passport never reaches the comparison.
            If Not IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "PS_ID"))) AndAlso _
                FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "PS_ID")) <> FrmPS_Contract.ID_Saved AndAlso _
                IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "D_CLOSE"))) Then
                btnSelect.Enabled = False
            End If
        ElseIf Me.Tag = "DOGOVOR_CREDIT" Then             'работа с гридом договоров (Кредитный договор)
            'Кнопка "Выбрать" доступна только для незакрытого заведомо последнего ПС или
            'для последнего и открытого договора, или последнего и закрытого договора и 
            'наличии на нем действующего последнего ПС
            If Not IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "PS_ID"))) AndAlso _
                FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "PS_ID")) <> FrmPS_Credit.ID_Saved AndAlso _
                IsDBNull(FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "D_CLOSE"))) Then
                btnSelect.Enabled = False
            End If
        Else
            CheckDogovorRow()
        End If

    End Sub
    ''' <summary>
    ''' Repeats the row selection on every repaint so the full-row highlight survives redraws.
    ''' </summary>
    Private Sub GridSWIFT_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridBIKandSWIFT.Paint
        ' -----------------------------------------
        ' Событие генерируется при перерисовки грида 
        ' на форме "Поиск" (BIK, SWIFT)
        ' -----------------------------------------

        '-----------------------------------
        'Синхронизация ряда выделенным (tabular)
        'Устанавливаем выделение на текщей ячейке 
        'Предохранитель от появления ошибки для Enter при проверки контракта
        '-----------------------------------
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If

    End Sub
    ''' <summary>
    ''' Writes the chosen row back to the opener. Bank modes fill fields on FrmIn_Part_BanksD;
    ''' agreement modes store the keys in DOG_ID_Saved and DOG_NPP_Saved of FrmPS_Contract or
    ''' FrmPS_Credit. The designer sets this button's DialogResult to Cancel, so on a modally shown
    ''' form a click also closes it with Cancel. The opener must look at the written values, not at
    ''' the dialog result, to tell a choice from a cancel.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' --------------------------------------------------
        'Событие генерируется при нажатии кнопки Выбрать
        ' --------------------------------------------------
        'Перенос выбранных данных на нужную форму
        ' --------------------------------------------------

        If FGrid.CurrentRowIndex >= 0 Then                    'Предохранитель от ошибки при пустом грида
            ' A SWIFT pick clears BIK and the head/branch choice; a BIK pick clears SWIFT and the
            ' country. This form never leaves both codes filled together.
            If Me.Tag = "SWIFT" Then                     'переносим в форму партнера (юр./физ.лицо)
                ' Column indexes come from GetColNumberByName over ts.GridColumnStyles, the same
                ' order FGrid(row, col) uses, so hidden width-0 columns count too.
                FrmIn_Part_BanksD.SWIFT.Text = FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "KOD"))     'Перенос КОД
                FrmIn_Part_BanksD.KODS.Text = FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "KODS"))    'Перенос название страны
                FrmIn_Part_BanksD.BIK.Text = ""                                                                               'Перенос БИК
                FrmIn_Part_BanksD.HP.SelectedIndex = -1                                                                      'Перенос Головная-Филиал
                FrmIn_Part_BanksD.NAMEBANK.Text = FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "NAMEB"))  'Перенос Наименование 
            ElseIf Me.Tag = "BIK" Then                   'переносим в форму партнера (юр./физ.лицо)
                FrmIn_Part_BanksD.BIK.Text = FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "KOD"))       'Перенос БИК
                FrmIn_Part_BanksD.KODS.SelectedIndex = -1                                                                     'Перенос название страны
                FrmIn_Part_BanksD.SWIFT.Text = ""                                                                             'Перенос КОД 
                FrmIn_Part_BanksD.HP.SelectedIndex = -1                                                                      'Перенос Головная-Филиал
                FrmIn_Part_BanksD.NAMEBANK.Text = FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "NAMEB"))  'Перенос Наименование 
            ElseIf Me.Tag = "DOGOVOR_CONTRACT" Then      'переносим в форму контракта
                ' These are the same fields that Load and ChkNotAllDOG_CheckedChanged pass as
                ' pDOG_ID and pDOG_NPP, so the next fill positions on this choice.
                FrmPS_Contract.DOG_ID_Saved = FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "DOG_ID"))
                FrmPS_Contract.DOG_NPP_Saved = FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "DOG_NPP"))
            ElseIf Me.Tag = "DOGOVOR_CREDIT" Then      'переносим в форму кредитного договора
                FrmPS_Credit.DOG_ID_Saved = FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "DOG_ID"))
                FrmPS_Credit.DOG_NPP_Saved = FGrid(FGrid.CurrentRowIndex, GetColNumberByName(ts, tsColumnsCount, "DOG_NPP"))
            ElseIf SelectDogovorTag() Then
            Else
                Common.MsgError("Необработанный тэг формы: " + Me.Tag.ToString, "Сообщение для программиста")
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' In the agreement modes a double-click does nothing. The choice is made only through the
    ''' button, whose enabled state carries the per-row check.
    ''' </summary>
    Private Sub GridBIKandSWIFT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridBIKandSWIFT.DoubleClick
        ' -----------------------------------------
        ' Событие генерируется при двойном нажатии
        ' на форме "Поиск" (BIK, SWIFT)
        ' -----------------------------------------

        If Not Me.Tag.ToString.StartsWith("DOGOVOR_") Then
            btnSelect.PerformClick()
        End If

    End Sub

#End Region

#Region " Region 'Работа с элементами на фоме'"


    Private Sub btnFindDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDown.Click
        ' --------------------------------------------------
        'Событие генерируется при нажатии на кнопку Найти вниз
        ' --------------------------------------------------

        If tbFindText.Text.Trim.Length = 0 Then
            MsgBox("Контекст поиска не указан.", MsgBoxStyle.Information, Me.Text)
            tbFindText.Focus()
            Exit Sub
        End If

        MakeFind(True)

    End Sub
    Private Sub btnFindUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUp.Click
        ' --------------------------------------------------
        'Событие генерируется при нажатии на кнопку Найти вверх
        ' --------------------------------------------------

        If tbFindText.Text.Trim.Length = 0 Then
            MsgBox("Контекст поиска не указан.", MsgBoxStyle.Information, Me.Text)
            tbFindText.Focus()
            Exit Sub
        End If

        MakeFind(False)

    End Sub
    Private Sub MakeFind(ByVal dirDown As Boolean)
        ' --------------------------------------------------
        'Процедура выполнения поиска в колонке
        ' --------------------------------------------------

        Dim YesNo As Boolean                  'Результат выполнения процедуры поиска

        ' dirDown True searches below the current row, False above it. ChkRegistr passes the
        ' case-sensitivity choice.
        YesNo = Common.FindInColNew(FGrid.CurrentCell.ColumnNumber, FGrid, FGridCount, tbFindText.Text, dirDown, ChkRegistr.Checked)            '- Поиск строки в таблице
        If Not YesNo Then MsgBox("Информация не найдена." + vbNewLine + "Проверьте контекст поиска.", MsgBoxStyle.Information, Me.Text)  'Информация не найдена

    End Sub
    ''' <summary>
    ''' The designer gives the single panel width 0, and stretching it to the form keeps the "row /
    ''' total" text visible. Me.Width is the outer width, so the panel is somewhat wider than the
    ''' client area.
    ''' </summary>
    Private Sub FrmFindBIK_SWIFT_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' --------------------------------------------------
        'Событие генерируется при изменении размеров формы
        ' --------------------------------------------------

        StatusBarPanel1.Width = Me.Width

    End Sub
    ''' <summary>
    ''' btnCancel is 0×0 and is the form's CancelButton, so this handler is reached by pressing Esc
    ''' rather than by a visible click.
    ''' </summary>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click

        Me.Close()
        Exit Sub

    End Sub
    ''' <summary>
    ''' Queries the database again rather than only changing RowFilter, then rebuilds the styles and
    ''' repositions on the saved agreement. Here the Tag is trimmed and upper-cased before the
    ''' comparison.
    ''' </summary>
    Private Sub ChkNotAllDOG_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkNotAllDOG.CheckedChanged
        ' --------------------------------------------------
        'Событие генерируется при смене значения флага ChkNotAllDOG
        ' --------------------------------------------------

        Select Case Me.Tag.ToString.Trim.ToUpper()
            Case "DOGOVOR_CONTRACT".ToUpper
                FillGridDOGOVOR("1", FrmPS_Contract.RESIDENT_ID_Saved, FrmPS_Contract.ID_Saved, FrmPS_Contract.DOG_ID_Saved, FrmPS_Contract.DOG_NPP_Saved)
            Case "DOGOVOR_CREDIT".ToUpper
                FillGridDOGOVOR("5", FrmPS_Credit.RESIDENT_ID_Saved, FrmPS_Credit.ID_Saved, FrmPS_Credit.DOG_ID_Saved, FrmPS_Credit.DOG_NPP_Saved)
            Case Else
                LoadDogovorTag()
        End Select

    End Sub

#End Region

End Class
End Namespace
