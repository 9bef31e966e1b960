' Shows a read-only reference list in a DataGrid, loaded by the stored procedure
' U_IZMEN_ZADOL_SELECT, and keeps the row count and current position in the main window's status
' bar. Load publishes the designer grid through the shared FGrid, then runs the shared
' FillGridIZMEN_ZADOL, which binds the data, stores the count in IZMEN_ZADOLCount and builds a
' two-column table style. Activated records the form's Tag in strLastMDIForm, which the search
' dialog and the status updates test, and sets the main toolbar buttons. Closing only hides the
' form, so the instance and its shared grid stay alive for later activations and searches.
Imports System.Data.SqlClient

Public Class FrmIZMEN_ZADOL

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' FGrid is Shared so that the shared fill routine and the search dialog can reach the grid
    ''' without an instance. It is Nothing until Load runs.
    ''' </summary>
    Public Shared FGrid As DataGrid
    '-----------------------------------------
    Private Sub FrmIZMEN_ZADOL_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '------------------------
        ' Обновить строку статуса
        FrmMain.FStatusBarPanel.Text = ""
        '-----------------------------

        e.Cancel = True     'Отменить закрытие формы
        ' Cancelling and hiding instead of closing keeps the instance, its loaded data and FGrid
        ' valid. The status bar is cleared because no list is shown.
        Me.Hide()
    End Sub

    Private Sub FrmIZMEN_ZADOL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '--------------------------------------------------------
        FGrid = GridIZMEN_ZADOL
        ' FGrid must be assigned first, because FillGridIZMEN_ZADOL works only through the shared
        ' field.
        FillGridIZMEN_ZADOL()
    End Sub

    Public Shared Sub FillGridIZMEN_ZADOL()
        Dim i As Integer
        Dim strWork As String
        Dim DS As New DataSet
        Dim DA As SqlDataAdapter
        Dim Ksort As DataGridTableStyle
        Dim newcol As Object

        Try
            '================================================
            DA = New SqlDataAdapter("EXECUTE U_IZMEN_ZADOL_SELECT ", gConString)
            ' The Finally block below closes gConString whether this call succeeds or throws.
            DA.Fill(DS, "IZMEN_ZADOL")
            '================================================
            '-----Заполняем грид и формат по новой ----------
            FGrid.TableStyles.Clear()
            FGrid.DataSource = DS
            FGrid.DataMember = "IZMEN_ZADOL"
            '=================================================
            IZMEN_ZADOLCount = DS.Tables(0).Rows.Count   'Число записей в прочитанном рекордсете
            ' Only the active form writes the status bar. The text is the current row plus one
            ' over the total: row index 4 of 37 records shows "5 / 37", and an empty result shows
            ' "0 / 0".
            If strLastMDIForm.ToString.Trim.ToUpper = "FrmIZMEN_ZADOL".ToUpper Then
                ' Форма Читаем и выводим 
                ' в status bar общее количество записей
                FrmMain.FStatusBarPanel.Text = _
                    IIf(IZMEN_ZADOLCount = 0, "0", FGrid.CurrentCell.RowNumber + 1) & " / " & IZMEN_ZADOLCount.ToString
            End If

            '--------------------------------------
            '--------------------------------------------------------------
            Ksort = New DataGridTableStyle
            Ksort.AllowSorting = True
            Ksort.ReadOnly = True
            Ksort.ColumnHeadersVisible = True
            ' MappingName must equal the DataMember set above; otherwise the grid ignores this
            ' style and shows default columns.
            Ksort.MappingName = "IZMEN_ZADOL"             'наша таблица
            Ksort.RowHeadersVisible = True
            Ksort.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, _
                             CType((System.Drawing.FontStyle.Bold), System.Drawing.FontStyle), _
                             System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            Ksort.AlternatingBackColor = System.Drawing.Color.LightGray
            Ksort.BackColor = System.Drawing.Color.WhiteSmoke
            Ksort.PreferredRowHeight = 19
            '------------------------------------------------
            For i = 0 To DS.Tables(0).Columns.Count - 1
                newcol = New DataGridTextBoxColumn
                '-----------------------------
                newcol.ReadOnly = True
                newcol.NullText = ""
                newcol.Alignment = HorizontalAlignment.Left
                ' Column names are trimmed and then compared case-sensitively, so a name returned
                ' with different casing is left out.
                strWork = Trim(DS.Tables(0).Columns(i).ColumnName)
                If strWork = "KOD" Then
                    newcol.HeaderText = "Код вида основания" & vbCrLf & _
                                        "изменения" & vbCrLf & _
                                        "задолженности"
                    newcol.MappingName = "KOD"
                    newcol.width = 120
                    newcol.Alignment = HorizontalAlignment.Center
                    Ksort.GridColumnStyles.Add(newcol)
                ElseIf strWork = "NAMEOSN" Then
                    newcol.HeaderText = "Описание"
                    newcol.MappingName = "NAMEOSN"
                    newcol.width = 1400
                    Ksort.GridColumnStyles.Add(newcol)
                End If
            Next i
            ' The styles are cleared again right before adding, so that each refill leaves exactly
            ' one style for the IZMEN_ZADOL table.
            FGrid.TableStyles.Clear()
            FGrid.TableStyles.Add(Ksort)


        Catch ex As Exception
            ' Errors are shown to the user rather than rethrown, which leaves the grid with
            ' whatever binding was reached before the failure.
            MsgError("Ошибка при выполнении хранимой процедуры U_IZMEN_ZADOL_SELECT: " & vbCrLf & _
            ex.Message.ToString, "Справочник видов оснований изменения задолженности")
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub FrmIZMEN_ZADOL_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' This records which list is in front. MakeFind in the search dialog and the status-bar
        ' checks compare this value with the form's class name.
        strLastMDIForm = Me.Tag

        '-----------------------------
        ' Обновить строку статуса
        FrmMain.FStatusBarPanel.Text = IIf(IZMEN_ZADOLCount = 0, "0", FGrid.CurrentCell.RowNumber + 1) & " / " & IZMEN_ZADOLCount.ToString
        '-----------------------------
        ' Изменить видимость кнопок на панели инструментов
        FrmMain.FToolBarAdd.Enabled = False     ' Добавление
        ' The list is read-only, so the add, edit, delete and rate-loading buttons are disabled
        ' and only search is enabled.
        FrmMain.FToolBarEdit.Enabled = False    ' Корректировка
        FrmMain.FToolBarDelete.Enabled = False  ' Удаление
        FrmMain.FToolBarLoadKurs.Enabled = False ' Загрузка курсов

        'Поиск по значению в выбранной колонке
        FrmMain.FToolBarFind.Enabled = True

    End Sub

    Private Sub GridIZMEN_ZADOL_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridIZMEN_ZADOL.CurrentCellChanged
        ' CurrentRowIndex is -1 when the grid has no rows, so a row is selected only when one
        ' exists; selecting it highlights the whole current row.
        If Not (FGrid.CurrentRowIndex < 0) Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        '--------------------------
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmIZMEN_ZADOL".ToUpper Then
            ' Форма Читаем и выводим 
            ' в status bar новую позицию при изменении
            FrmMain.FStatusBarPanel.Text = _
                IIf(IZMEN_ZADOLCount = 0, "0", FGrid.CurrentCell.RowNumber + 1) & " / " & IZMEN_ZADOLCount.ToString
        End If
        '-----------------------------

    End Sub

    Private Sub FrmIZMEN_ZADOL_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        '-----------------------------
        ' Изменить видимость кнопок на панели инструментов
        FrmMain.FToolBarAdd.Enabled = False     ' Добавление
        ' Search stays enabled only while this form is active; Activated turns it back on.
        FrmMain.FToolBarEdit.Enabled = False    ' Корректировка
        FrmMain.FToolBarDelete.Enabled = False  ' Удаление
        'Поиск по значению в выбранной колонке
        FrmMain.FToolBarFind.Enabled = False
    End Sub
    '--------------------------------------
    Private Sub GridIZMEN_ZADOL_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridIZMEN_ZADOL.Paint
        ' The current row is selected again on every repaint, so the full-row highlight set in
        ' CurrentCellChanged remains after redraws.
        If Not (FGrid.CurrentRowIndex < 0) Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
    End Sub
End Class
