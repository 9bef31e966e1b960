' Shows a read-only grid of countries loaded by the U_OKSMT_SELECT stored procedure and keeps the
' main window's status bar and toolbar buttons in step with it. Load stores the designer grid in
' the shared FGrid and calls FillGridOKSMT, which is Shared and reaches the grid only through
' FGrid. That method fills a DataSet, binds it, records the row count in OKSMTCount and builds a
' column style. Activated, Deactivate and the grid events read OKSMTCount and strLastMDIForm to
' show "row / total" and to enable or disable toolbar buttons. Closing only hides the form, so the
' same instance and FGrid stay usable.
Option Explicit On 

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Data.Common

Public Class FrmOKSMT
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared handle to this form's grid, set in Load; FillGridOKSMT uses it, so Load must have run
    ''' before that method is called.
    ''' </summary>
    Public Shared FGrid As DataGrid

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub FrmOKSMT_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        ' Cancelling and hiding keeps the form and its bound grid alive for the next time it is
        ' shown.
        e.Cancel = True                         'блокируем реальное закрытие+
        Me.Hide()
    End Sub

    Private Sub FrmOKSMT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must precede FillGridOKSMT, which reaches the grid only through FGrid.
        FGrid = GridOKSMT
        FillGridOKSMT()
    End Sub

    '****************************************************************************************************
    '*   Процедура   заполнения грида "Страны мира"
    '****************************************************************************************************
    Public Shared Sub FillGridOKSMT()
        '
        Dim DA As SqlDataAdapter
        Dim DataSetOKSMT As New DataSet
        '
        Try
            '
            Dim i As Integer
            Dim GridTableStyle As DataGridTableStyle
            Dim GridTextBoxColumn
            '
            '**************************************************
            'Создание  и заполнение грида
            '**************************************************
            DA = New SqlDataAdapter("EXECUTE U_OKSMT_SELECT", gConString)
            ' Fill creates a table named "OKSMT"; DataMember and the table style's MappingName
            ' depend on that exact name.
            DA.Fill(DataSetOKSMT, "OKSMT")                                      'заполнение DataSet'а
            '
            FGrid.TableStyles.Clear()
            FGrid.DataSource = DataSetOKSMT                                 'привязка DataSet'а к гриду
            FGrid.DataMember = "OKSMT"
            ' The other handlers read this shared count. With 12 rows and the first row current,
            ' the status bar reads "1 / 12"; with no rows it reads "0 / 0" rather than "1 / 0".
            OKSMTCount = CInt(DataSetOKSMT.Tables(0).Rows.Count())              'общее кол-во записей в гриде
            '
            '
            If strLastMDIForm.ToString.Trim.ToUpper = "FrmOKSMT".ToUpper Then
                'Регулировка "/" для строки состояния в случае пустого грида
                FrmMain.FStatusBarPanel.Text = IIf(OKSMTCount = 0, "0", CType(FGrid.CurrentCell.RowNumber + 1, String)) & " / " & OKSMTCount.ToString
            End If
            '
            'Установка стиля таблицы (грида)
            '  (а) - очистка коллекции - полезно, когда программно создаются и 
            'удаляются стили,
            '  (б) - задание параметров грида
            GridTableStyle = New DataGridTableStyle
            With GridTableStyle
                .AllowSorting = True
                .ReadOnly = True
                .ColumnHeadersVisible = True
                ' If this did not match the bound table name "OKSMT", the style would not be
                ' applied and the grid would fall back to its default columns.
                .MappingName = "OKSMT"                                 'задается явно для искл. случайного присвоения .Name
                .RowHeadersVisible = True
                .HeaderFont = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(204, Byte))
                .AlternatingBackColor = Color.LightGray
                .BackColor = Color.WhiteSmoke
                .PreferredRowHeight = 19
            End With


            ' Edit and Delete make no sense without a row. Find is left alone here and is handled
            ' in Activated.
            If OKSMTCount = 0 Then
                FrmMain.FToolBarEdit.Enabled = False
                FrmMain.FToolBarDelete.Enabled = False
            Else
                FrmMain.FToolBarEdit.Enabled = True
                FrmMain.FToolBarDelete.Enabled = True
            End If
            '
            '
            '*********************************************************
            'установка всех столбцов для грида, выполняющего роль таблицы;
            '*********************************************************
            For i = 0 To DataSetOKSMT.Tables(0).Columns.Count() - 1      'в цикле перебираем все столбцы
                '
                GridTextBoxColumn = New DataGridTextBoxColumn
                ' A column object is built for every column the procedure returns, but only KOD,
                ' NAMES and NAMES_FULL are added to the style. Other columns get no column style
                ' and are not displayed.
                GridTextBoxColumn.ReadOnly = True
                GridTextBoxColumn.NullText = ""
                GridTextBoxColumn.Alignment = HorizontalAlignment.Left
                '
                Select Case Trim(DataSetOKSMT.Tables(0).Columns(i).ColumnName())
                    '
                    Case "KOD"
                        ' The line break splits the code header over two lines.
                        GridTextBoxColumn.HeaderText = "Код" & vbNewLine + "страны"
                        GridTextBoxColumn.MappingName = "KOD"
                        GridTextBoxColumn.width = 100
                        GridTextBoxColumn.Alignment = HorizontalAlignment.Center
                        GridTableStyle.GridColumnStyles.Add(GridTextBoxColumn)
                        '
                    Case "NAMES"
                        GridTextBoxColumn.HeaderText = "Краткое наименование"
                        GridTextBoxColumn.MappingName = "NAMES"
                        GridTextBoxColumn.width = 200
                        GridTableStyle.GridColumnStyles.Add(GridTextBoxColumn)
                        '
                    Case "NAMES_FULL"
                        GridTextBoxColumn.HeaderText = "Полное наименование"
                        GridTextBoxColumn.MappingName = "NAMES_FULL"
                        GridTextBoxColumn.width = 500
                        GridTableStyle.GridColumnStyles.Add(GridTextBoxColumn)
                        '
                End Select
            Next i
            ' Clearing again right before the add stops a repeated call from adding a second style
            ' with the same MappingName.
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(GridTableStyle)
            '
        Catch ex As Exception
            ' Any failure, including the fill or the grid setup, is reported here. The grid keeps
            ' whatever was set before the error, and the Finally block closes gConString on both
            ' paths.
            MsgError("Ошибка при выполнении хранимой процедуры U_OKSMT_SELECT: " & vbNewLine & ex.Message.ToString(), "Страны мира")
        Finally
            '
            gConString.Close()
            '
        End Try
    End Sub

    Private Sub FrmOKSMT_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' FillGridOKSMT and CurrentCellChanged update the status bar only while this value,
        ' trimmed and uppercased, equals "FRMOKSMT".
        strLastMDIForm = CStr(Me.Tag)
        FrmMain.FStatusBarPanel.Text = IIf(OKSMTCount = 0, "0", CType(FGrid.CurrentCell.RowNumber + 1, String)) & " / " & OKSMTCount.ToString
        ' Add is always offered when the form becomes active. Edit, Delete and Find depend on
        ' whether there are rows.
        FrmMain.FToolBarAdd.Enabled = True
        FrmMain.FToolBarLoadKurs.Enabled = False
        '
        'Блокировка кнопок в ToolBar'е для грида "Страны мира", если в гриде нет записей
        If OKSMTCount = 0 Then                     'таблица пуста
            FrmMain.FToolBarEdit.Enabled = False
            FrmMain.FToolBarDelete.Enabled = False
            FrmMain.FToolBarFind.Enabled = False
        Else                                       'таблица не пуста
            FrmMain.FToolBarEdit.Enabled = True
            FrmMain.FToolBarDelete.Enabled = True
            FrmMain.FToolBarFind.Enabled = True
        End If
        'Блокировка кнопок для АУДИТОРА
        If gUserRole = "AUDIT" Then
            ' The audit role check runs after the count check, so it overrides Add and Delete.
            ' Edit and Find still follow the row count.
            FrmMain.FToolBarAdd.Enabled = False
            FrmMain.FToolBarDelete.Enabled = False
        End If
    End Sub

    Private Sub GridOKSMT_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridOKSMT.CurrentCellChanged
        'Выделение всей строки при переходе от одной ячейки к другой в рамках грида (при помощи мышки)
        '
        If FGrid.CurrentRowIndex >= 0 Then
            ' Selecting by row index highlights the whole row rather than a single cell.
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmOKSMT".ToUpper Then
            FrmMain.FStatusBarPanel.Text = IIf(OKSMTCount = 0, "0", CType(FGrid.CurrentCell.RowNumber + 1, String)) & " / " & OKSMTCount.ToString
        End If
        '
    End Sub

    Private Sub GridOKSMT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridOKSMT.DoubleClick
        ' Clears the shared OKSMTAdd flag before opening the FrmOKSMTD dialog modally. The dialog
        ' is disposed afterwards because ShowDialog does not dispose it.
        OKSMTAdd = False
        Dim FrmOKSMTD As New FrmOKSMTD
        FrmOKSMTD.ShowDialog()
        FrmOKSMTD.Dispose()
    End Sub

    Private Sub FrmOKSMT_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        ' Disabling these when the form loses focus stops them from acting for another form.
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
    End Sub

    Private Sub GridOKSMT_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridOKSMT.Paint
        ' Reselecting on every repaint keeps the current row highlighted after the grid redraws,
        ' for example after a sort.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
    End Sub

End Class
