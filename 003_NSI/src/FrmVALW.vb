Imports System.Data.SqlClient

Public Class FrmVALW

    Public Shared FGrid As System.Windows.Forms.DataGrid

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub FrmVALW_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        FrmMain.FStatusBarPanel.Text = ""
        ' Cancelling the close and hiding instead keeps this instance and the shared grid
        ' reference alive, so FillGridVALW can still be called after the window is closed.
        e.Cancel = True
        Me.Hide()
    End Sub
    Private Sub FrmVALW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FGrid = Me.GridVALW


        'заполняем таблицу GridVALW записями
        FillGridVALW()

    End Sub
    ''' <summary>
    ''' Requires Load to have run first, because FGrid is only assigned there; any failure inside is
    ''' reported by MsgError rather than thrown.
    ''' </summary>
    Public Shared Sub FillGridVALW()
        Dim SQLAdapter As SqlDataAdapter
        Dim RowNumber As Integer
        Dim TableStyle As DataGridTableStyle
        Dim Col As Object

        Dim ColTemp As String

        'очистка 
        Dim dsTmp As New DataSet

        Try

            Try


                SQLAdapter = New SqlDataAdapter("EXECUTE U_VALW_SELECT", gConString)
                SQLAdapter.Fill(dsTmp, "VALW")

                ' Clearing before rebinding stops the previous style from being applied to the new
                ' data set.
                FGrid.TableStyles.Clear()
                FGrid.DataSource = dsTmp
                FGrid.DataMember = "VALW"

                'кол-во записей 
                VALWCount = dsTmp.Tables(0).Rows.Count

                'записываем общее количество строк в нижний колонтитул основной формы
                If strLastMDIForm.ToString.Trim.ToUpper = "FrmVALW".ToUpper Then
                    ' Shows "current / total"; with current row index 2 of 15 rows this gives "3 /
                    ' 15". With no rows it shows "0 / 0" without reading CurrentCell.
                    FrmMain.FStatusBarPanel.Text = IIf(VALWCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VALWCount.ToString

                End If

                '------ задаем свойства таблицы ---------------------------------------------------------

                TableStyle = New DataGridTableStyle
                TableStyle.AllowSorting = True 'разрешаем сортировку колонок
                TableStyle.ReadOnly = True
                TableStyle.ColumnHeadersVisible = True

                TableStyle.MappingName = "VALW"
                TableStyle.RowHeadersVisible = True
                TableStyle.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
                'Цвет фона и не финализированных строк только для 
                TableStyle.AlternatingBackColor = System.Drawing.Color.LightGray
                TableStyle.BackColor = System.Drawing.Color.WhiteSmoke

                'задаем высоту строки в табл.
                TableStyle.PreferredRowHeight = 19

                'если кол-во записей в sql bse = 0, то делаем кнопки корректировки и удал на панели инструм-в неактивными
                If VALWCount = 0 Then
                    FrmMain.FToolBarEdit.Enabled = False
                    FrmMain.FToolBarDelete.Enabled = False
                Else
                    FrmMain.FToolBarEdit.Enabled = True
                    FrmMain.FToolBarDelete.Enabled = True
                End If


                ' Only KOD, KOD_LAT and NAMEV get a column style, so any other column the
                ' procedure returns is not shown.
                For RowNumber = 0 To dsTmp.Tables(0).Columns.Count - 1
                    Col = New DataGridTextBoxColumn
                    Col.ReadOnly = True
                    Col.NullText = "" 'пусто вместо <NULL>

                    Col.Alignment = HorizontalAlignment.Left

                    'проверяем наименование колонки из табл. и записываем его в элементы нашей формы
                    ColTemp = Trim(dsTmp.Tables(0).Columns(RowNumber).ColumnName)
                    If ColTemp = "KOD" Then
                        Col.HeaderText = "Код"
                        Col.MappingName = "KOD"
                        Col.width = 40
                        Col.Alignment = HorizontalAlignment.Center

                        TableStyle.GridColumnStyles.Add(Col)

                    ElseIf ColTemp = "KOD_LAT" Then
                        Col.HeaderText = "Буквенный код"
                        Col.MappingName = "KOD_LAT"
                        Col.width = 100

                        TableStyle.GridColumnStyles.Add(Col)

                    ElseIf ColTemp = "NAMEV" Then
                        Col.HeaderText = "Наименование"
                        Col.MappingName = "NAMEV"
                        Col.width = 200

                        TableStyle.GridColumnStyles.Add(Col)

                    End If

                Next


                ' A DataGrid holds at most one table style per MappingName, so the list must be
                ' emptied before adding the "VALW" style again.
                FGrid.TableStyles.Clear()

                'прикручиваем таблицу к гриду
                FGrid.TableStyles.Add(TableStyle)

            Catch MyErr As Exception

                MsgError("Ошибка при выполнении хранимой процедуры U_VALW_SELECT: " & vbNewLine & MyErr.Message.ToString, "Перечень валют")

            End Try

        Finally
            ' Runs whether the fill succeeded or failed.
            gConString.Close()
        End Try


    End Sub

    Private Sub FrmVALW_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'записываем общее количество строк в нижний колонтитул основной формы
        FrmMain.FStatusBarPanel.Text = IIf(VALWCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VALWCount.ToString

        ' The designer sets Tag to "FrmVALW", which is the value the status bar checks compare
        ' against.
        strLastMDIForm = Me.Tag

        FrmMain.FToolBarAdd.Enabled = True
        FrmMain.FToolBarLoadKurs.Enabled = False

        'если кол-во записей в sql bse = 0, то делаем кнопки корректировки 
        'и удал на панели инструм-в неактивными
        If VALWCount = 0 Then
            FrmMain.FToolBarEdit.Enabled = False
            FrmMain.FToolBarDelete.Enabled = False
            FrmMain.FToolBarFind.Enabled = False
        Else
            FrmMain.FToolBarEdit.Enabled = True
            FrmMain.FToolBarDelete.Enabled = True
            FrmMain.FToolBarFind.Enabled = True
        End If
        ' This must come after the row-count block, otherwise that block would re-enable Delete
        ' for AUDIT. Edit and Find stay as the row count set them.
        If gUserRole = "AUDIT" Then
            FrmMain.FToolBarAdd.Enabled = False
            FrmMain.FToolBarDelete.Enabled = False
        End If

    End Sub


    Private Sub GridVALW_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVALW.CurrentCellChanged
        If FGrid.CurrentRowIndex >= 0 Then
            ' Selecting the current row highlights the whole row, not just one cell.
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
        'записываем порядковый номер текущей записи в нижний колонтитул основной формы
        If strLastMDIForm.ToString.Trim.ToUpper = "FrmVALW".ToUpper Then
            FrmMain.FStatusBarPanel.Text = IIf(VALWCount = 0, "0", CStr(FGrid.CurrentCell.RowNumber + 1)) & " / " & VALWCount.ToString
        End If
    End Sub

    Private Sub GridVALW_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridVALW.DoubleClick
        'при двойном кликании в гриде вызываем форму корректировки данных,
        ValwAdd = False

        Dim fValw As New FrmVALWD
        fValw.ShowDialog()
        fValw.Dispose()

    End Sub

    ''' <summary>
    ''' Activated turns these buttons back on, so they only act while this window is active.
    ''' </summary>
    Private Sub FrmVALW_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate
        'делаем неактивными кнопки корректир-и, удален и поиск при деактивации данной формы
        FrmMain.FToolBarAdd.Enabled = False
        FrmMain.FToolBarEdit.Enabled = False
        FrmMain.FToolBarDelete.Enabled = False
        FrmMain.FToolBarFind.Enabled = False
    End Sub

    Private Sub GridVALW_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridVALW.Paint
        ' Reselects on every repaint so the full-row highlight survives sorting and redraws.
        If FGrid.CurrentRowIndex >= 0 Then
            FGrid.Select(FGrid.CurrentRowIndex)
        End If
    End Sub
End Class
