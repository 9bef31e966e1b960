' Manages the sort-order combo boxes, the export of the query result to an Excel workbook, the
' form's close buttons and the steps back through the query wizard. The three order combo boxes
' form a cascade: an item picked at one level is removed from the lists below it and put back when
' the choice changes, with the Prev and Prev2 records remembering the last pick. The export runs
' MakeQuery3 and fills a DataSet from Query3 over gConString. It then builds one object array,
' formats each column by its data type, writes everything to the sheet in a single assignment,
' saves the workbook and opens the file. The back steps store the condition rows of PanelPanel2
' into Arrays before disposing those controls, and switch which of the three panels is visible.
Option strict Off
Option Explicit On 
Imports System.Threading
Imports System.Globalization
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports scardapp_secure
Imports System.IO
Imports System.Runtime.InteropServices
Imports MyDialog

Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
#End Region

#Region " /* ПУБЛИЧНЫЕ ПЕРЕМЕННЫЕ */ "

#End Region

#Region " /* ВСПОМОГАТЕЛЬНЫЕ ПРОЦЕДУРЫ ИНТЕРФЕЙСА */ "

    ''' <summary>
    ''' Owner-draws the items of all three order lists. A selected item gets the highlight
    ''' background and white text, and any other item gets a white background and black text. Items
    ''' found in SelectedItemsInListColumnsPanel2 are drawn bold, and a new font and brush are
    ''' created and disposed on every call.
    ''' </summary>
    Private Sub cmbOrder1_2_3_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbOrder1.DrawItem, cmbOrder2.DrawItem, cmbOrder3.DrawItem
        Dim cmb As ComboBox
        Dim strItem As String
        Dim rect As RectangleF
        Dim m_ColorFont As Color
        cmb = CType(sender, ComboBox)
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            m_ColorFont = Color.White
        Else
            e.Graphics.FillRectangle(Brushes.White, e.Bounds)
            m_ColorFont = Color.Black
        End If
        ' A negative Index means there is no item to draw, so strItem stays Nothing.
        If e.Index >= 0 Then
            strItem = cmb.Items(e.Index).ToString
        End If
        ' Bottom minus Height equals Top, so this rectangle covers exactly e.Bounds.
        rect = New RectangleF(e.Bounds.Left, e.Bounds.Bottom - e.Bounds.Height, e.Bounds.Width, e.Bounds.Height)
        If SelectedItemsInListColumnsPanel2.IndexOf(CStr(strItem)) >= 0 Then
            Dim FontBold As System.Drawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            Dim brushText As SolidBrush = New SolidBrush(m_ColorFont)
            e.Graphics.DrawString(strItem, FontBold, brushText, rect)
            Dim penBlue As Pen = New Pen(m_ColorFont)
            penBlue.DashStyle = DashStyle.Solid
            penBlue.Dispose()
            brushText.Dispose()
            FontBold.Dispose()
        Else
            Dim FontNormal As System.Drawing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
            Dim brushText As SolidBrush = New SolidBrush(m_ColorFont)
            e.Graphics.DrawString(strItem, FontNormal, brushText, rect)
            Dim penBlue As Pen = New Pen(m_ColorFont)
            penBlue.DashStyle = DashStyle.Solid
            penBlue.Dispose()
            brushText.Dispose()
            FontNormal.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Keeps the first sort level out of the lower lists. When a real item is chosen (index other
    ''' than 0), the previously chosen item is returned to cmbOrder2 and cmbOrder3 at its old index,
    ''' and the new one is removed from both. For example, if index 3 was picked before and index 5
    ''' is picked now, the old item is inserted back at position 3 and the new item disappears from
    ''' the lower lists.
    ''' </summary>
    Private Sub cmbOrder1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOrder1.SelectedIndexChanged
        If Me.cmbOrder1.SelectedIndex <> 0 Then
            If Prev.index <> -2 Then 'если не первый раз
                ' cmbOrder3 may already be shorter than the remembered index, so in that case the
                ' item is appended to the end.
                If Prev.index + 1 > Me.cmbOrder3.Items.Count Then
                    Me.cmbOrder3.Items.Insert(Me.cmbOrder3.Items.Count, Prev.Value)
                Else
                    Me.cmbOrder3.Items.Insert(Prev.index, Prev.Value)
                End If
                Me.cmbOrder2.Items.Insert(Prev.index, Prev.Value)
            End If

            Prev.Value = Me.cmbOrder1.SelectedItem
            Prev.index = Me.cmbOrder1.SelectedIndex
            ' Prev must be updated before these removals, so that the next change knows what to
            ' restore.
            Me.cmbOrder3.Items.Remove(Me.cmbOrder1.SelectedItem)
            Me.cmbOrder2.Items.Remove(Me.cmbOrder1.SelectedItem)
            Me.cmbOrder2.Enabled = True
            Me.GroupBox5.Text = "Затем по"
            Me.rbASC2.Enabled = True
            Me.rbASC2.Checked = True
            Me.rbDESC2.Enabled = True
        Else
            ' Setting cmbOrder2 to 0 raises its own SelectedIndexChanged, which in turn resets and
            ' disables the third level.
            Me.cmbOrder2.SelectedIndex = 0
            Me.cmbOrder2.Enabled = False
            Me.GroupBox5.Text = ""
            Me.rbASC2.Enabled = False
            Me.rbASC2.Checked = False
            Me.rbDESC2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same cascade for the second level, applied to cmbOrder3 only and remembered in Prev2.
    ''' </summary>
    Private Sub cmbOrder2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOrder2.SelectedIndexChanged
        If Me.cmbOrder2.SelectedIndex <> 0 Then
            ' The old second-level item is put back only if it is not selected at level 1 or level
            ' 2 and is not already in cmbOrder3, so the list never holds it twice.
            If Prev2.index <> -2 _
            AndAlso cmbOrder1.SelectedItem <> Prev2.Value _
            And cmbOrder2.SelectedItem <> Prev2.Value _
            And cmbOrder3.Items.IndexOf(Prev2.Value) = -1 Then   'если не первый раз
                Me.cmbOrder3.Items.Insert(Prev2.index, Prev2.Value)
            End If
            Prev2.Value = Me.cmbOrder2.SelectedItem
            Prev2.index = Me.cmbOrder2.SelectedIndex
            Me.cmbOrder3.Items.Remove(Me.cmbOrder2.SelectedItem)
            Me.cmbOrder3.Enabled = True
            Me.GroupBox6.Text = "В последнюю очередь по"
            Me.rbASC3.Enabled = True
            Me.rbASC3.Checked = True
            Me.rbDESC3.Enabled = True
        Else
            Me.cmbOrder3.SelectedIndex = 0
            Me.cmbOrder3.Enabled = False
            Me.GroupBox6.Text = ""
            Me.rbASC3.Enabled = False
            Me.rbASC3.Checked = False
            Me.rbDESC3.Enabled = False
        End If
    End Sub

#End Region

#Region " /* ОТКРЫТИЕ ОТЧЕТА В MS EXCEL */ "
    ''' <summary>
    ''' Exports the result of Query3 to a new Excel workbook, saves it and opens the saved file.
    ''' Every exit taken after the Excel instance is created passes through the Finally block below,
    ''' which closes the connection, restores the culture and enables the button again.
    ''' </summary>
    Private Sub btnOpenInExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenInExcel.Click
        Dim sFileNameXls As String
        Dim habDataAdapter As SqlDataAdapter
        Dim habDataSet As DataSet
        Dim i As Integer
        Dim j As Integer


        Dim OldRegionalSettings As CultureInfo
        Dim oldDateTimeFormat As DateTimeFormatInfo
        Dim oldNumberFormat As NumberFormatInfo

        Dim objExcel As Object
        Dim objWorkbook As Object
        Dim objWorksheet As Object
        Dim objCellFormat As Object

        Dim data(,) As Object

        Dim MAXI As Integer
        Dim j_StartInd As Integer

        ' The thread's culture is captured so that the Finally block can restore it whatever the
        ' outcome.
        OldRegionalSettings = Thread.CurrentThread.CurrentCulture
        oldDateTimeFormat = Thread.CurrentThread.CurrentCulture.DateTimeFormat
        oldNumberFormat = Thread.CurrentThread.CurrentCulture.NumberFormat

        btnOpenInExcel.Enabled = False
        ' MakeQuery3 runs before anything else, and Query3 is used below as the command text.
        MakeQuery3()

        ' If the Excel COM object cannot be created, the method leaves here before the connection
        ' is opened, so it enables the button itself.
        Try
            objExcel = CreateObject("Excel.Application")
        Catch ex As Exception
            objExcel = Nothing
            Beep()
            MsgBox("На Вашем компьютере не установлен Microsoft Excel.", MsgBoxStyle.Exclamation, "Сообщение об ошибке")
            btnOpenInExcel.Enabled = True
            Exit Sub
        End Try

        habDataSet = New DataSet

        Try

            ' During the Excel calls the thread runs under en-US, but it keeps the user's own date
            ' and number formats copied from the old culture.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Thread.CurrentThread.CurrentCulture.DateTimeFormat = oldDateTimeFormat
            Thread.CurrentThread.CurrentCulture.NumberFormat = oldNumberFormat

            gConString.Open()

            habDataAdapter = New SqlDataAdapter(Query3, gConString)
            habDataAdapter.SelectCommand.CommandTimeout = constant.gDefaultCommandTimeout
            habDataAdapter.Fill(habDataSet)

            If habDataSet.Tables(0).Rows.Count > 0 Then

                ' MAXI counts the data rows plus one heading row when column captions are shown.
                MAXI = habDataSet.Tables(0).Rows.Count + IIf(ChkShowCaptionColumns.Checked, 1, 0)

                ' For example, 65,536 data rows with captions give 65,537, which is rejected. The
                ' same rows without captions give exactly 65,536, which is accepted.
                If MAXI > 65536 Then
                    habDataSet.Reset()
                    habDataSet.Clear()
                    MsgBox("Количество строк, возвращенных запросом, превышает 65 536." & vbCrLf & _
                        "MS Excel имеет ограничение - не более 65 536 строк." & vbCrLf & _
                        "Укажите дополнительные условия для уменьшения количества строк," & vbCrLf & _
                        "возвращаемых запросом.", MsgBoxStyle.Information, "Сообщение")
                    ' Exit Sub inside the Try still runs the outer Finally, which quits Excel and
                    ' closes the connection.
                    Exit Sub
                End If

                objWorkbook = objExcel.Workbooks.Add
                objWorksheet = objWorkbook.Worksheets(1)


                ' A version of 12 or higher selects xlsx. A lower version leaves ExcelExt
                ' unchanged, and only an exception while reading or converting the version sets
                ' xls.
                Try
                    If StrToDouble(objExcel.Version.Trim) >= 12 Then
                        ExcelExt = "xlsx"
                    End If
                Catch ex As Exception
                    ExcelExt = "xls"
                End Try

                ' VB array bounds are inclusive, so the array has one more row and one more column
                ' than the range written by Resize below.
                ReDim data(habDataSet.Tables(0).Rows.Count + IIf(ChkShowCaptionColumns.Checked, 1, 0) _
                , habDataSet.Tables(0).Columns.Count) ' Everything is filled with Nothing

                If ChkShowCaptionColumns.Checked = True Then
                    For j = 0 To habDataSet.Tables(0).Columns.Count - 1
                        data(0, j) = habDataSet.Tables(0).Columns(j).ColumnName
                    Next
                    ' j_StartInd shifts the data down one row when the first row holds the column
                    ' names.
                    j_StartInd = 1
                Else
                    j_StartInd = 0
                End If

                For i = 0 To habDataSet.Tables(0).Rows.Count - 1
                    For j = 0 To habDataSet.Tables(0).Columns.Count - 1
                        ' DBNull values are copied as they are, and no type-specific handling is
                        ' applied to them.
                        If Convert.IsDBNull(habDataSet.Tables(0).Rows(i)(j)) Then
                            data(i + j_StartInd, j) = habDataSet.Tables(0).Rows(i)(j)
                        Else
                            Dim TypeName As String
                            TypeName = habDataSet.Tables(0).Columns(j).DataType.Name
                            Select Case TypeName
                                Case "String"
                                    ' Strings are trimmed and cut to at most 910 characters. A
                                    ' 1,000-character value keeps its first 910 characters, and a
                                    ' 50-character value is kept whole.
                                    If habDataSet.Tables(0).Rows(i)(j).ToString.Trim.Length >= 910 Then
                                        data(i + j_StartInd, j) = habDataSet.Tables(0).Rows(i)(j).ToString.Trim.Substring(0, 910)
                                    Else
                                        data(i + j_StartInd, j) = habDataSet.Tables(0).Rows(i)(j).ToString.Trim
                                    End If
                                Case "Decimal"
                                    data(i + j_StartInd, j) = habDataSet.Tables(0).Rows(i)(j)
                                Case "Int32"
                                    data(i + j_StartInd, j) = habDataSet.Tables(0).Rows(i)(j)
                                Case "DateTime"
                                    data(i + j_StartInd, j) = habDataSet.Tables(0).Rows(i)(j)
                                Case Else
                                    data(i + j_StartInd, j) = habDataSet.Tables(0).Rows(i)(j)
                            End Select
                        End If
                    Next
                Next

                For j = 0 To habDataSet.Tables(0).Columns.Count - 1
                    Dim sColType As String
                    sColType = habDataSet.Tables(0).Columns(j).DataType.Name

                    ' Selects the data cells of column j, without the heading row. With captions
                    ' on and 10 rows, this is rows 2 to 11 of the column named by
                    ' aNameColumnsExcel(j).
                    objCellFormat = _
                        objWorksheet.Range( _
                            aNameColumnsExcel(j) & (1 + j_StartInd).ToString, _
                            aNameColumnsExcel(j) & (habDataSet.Tables(0).Rows.Count + j_StartInd).ToString)

                    Select Case sColType
                        Case "String"
                            With objCellFormat
                                .HorizontalAlignment = 2
                                ' "@" makes Excel treat the cells as text, so string values are
                                ' not converted to numbers or dates.
                                .NumberFormat = "@"
                            End With
                        Case "Decimal"
                            With objCellFormat
                                Dim iDot As Integer
                                Dim MaxiDot As Integer
                                Dim kk As Integer
                                Dim ll As Integer
                                Dim s As String
                                .HorizontalAlignment = 4
                                iDot = 0
                                MaxiDot = 0
                                ' Finds the largest number of digits after strDecimalSymbol among
                                ' the column's non-null values, so every value in the column can
                                ' be shown without rounding.
                                For kk = 0 To habDataSet.Tables(0).Rows.Count - 1
                                    If Convert.IsDBNull(habDataSet.Tables(0).Rows(kk)(j)) = False Then
                                        s = CStr(habDataSet.Tables(0).Rows(kk)(j))
                                        ll = InStr(1, s, strDecimalSymbol)
                                        ' InStr returns 0 when the symbol is absent, which counts
                                        ' as False, so whole numbers add no decimals.
                                        If ll Then
                                            iDot = s.Trim.Length - ll
                                            If iDot > MaxiDot Then
                                                MaxiDot = iDot
                                            End If
                                        End If
                                    End If
                                Next kk
                                iDot = MaxiDot
                                If iDot = 0 Then
                                    .NumberFormat = "#0"
                                Else
                                    ' For example, with "." as the symbol, "1.25" gives InStr 2
                                    ' and a trimmed length of 4, so iDot is 2. "#0." padded to 5
                                    ' characters becomes "#0.00".
                                    .NumberFormat = ("#0.").PadRight(3 + iDot, "0"c)
                                End If
                            End With
                        Case "Int32"
                            With objCellFormat
                                .NumberFormat = "0"
                            End With
                        Case "DateTime"
                            With objCellFormat
                                .HorizontalAlignment = 3
                            End With
                    End Select

                    objCellFormat = Nothing
                Next j


                ' All values are written in one assignment to a range sized rows times columns,
                ' starting at A1.
                With objWorksheet.Range("A1") _
                .Resize(habDataSet.Tables(0).Rows.Count + IIf(ChkShowCaptionColumns.Checked, 1, 0) _
                , habDataSet.Tables(0).Columns.Count)
                    .Value = (data)
                End With

                ' Heading cells are 1-based: they get text format, bold font and the alignment
                ' value, and each column is autofitted to its heading.
                If ChkShowCaptionColumns.Checked = True Then
                    For j = 1 To habDataSet.Tables(0).Columns.Count
                        With objWorksheet.Rows(1).Cells(j)
                            .NumberFormat = "@"
                            With .Font
                                .Bold = True
                            End With
                            .HorizontalAlignment = 3
                            .EntireColumn.AutoFit()
                        End With
                    Next j
                End If

                ' Turning off alerts stops Excel from prompting during SaveAs, such as before
                ' replacing an existing file.
                objExcel.DisplayAlerts = False
                Dim FileName As String
                Try
                    ' An empty gQueryFileName means the query was never saved, so the default name
                    ' is used. It goes in gAppSELNEZOPath when no results folder is set, and in
                    ' the configured folder otherwise.
                    If gQueryFileName.Trim.Length = 0 Then
                        If gQueryPath.Trim.Length = 0 Then
                            FileName = gAppSELNEZOPath & "\Безымянный." & ExcelExt
                        Else
                            Dim direct As String = Path.GetDirectoryName(gQueryPath.Trim)
                            If direct.Trim.Length = 0 Then
                                FileName = "Безымянный." & ExcelExt
                            Else
                                ' If the configured folder is missing, nothing is saved.
                                If Directory.Exists(gQueryPath.Trim) = False Then
                                    Beep()
                                    MsgBox("Результат выполнения запроса не сохранен в " & ExcelExt & "-файл." & vbCrLf & "Не найден каталог для сохранения результатов выполнения запросов." & vbCrLf & _
                                           "Каталог, указанный в настройках: " & gQueryPath.Trim, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
                                    Exit Sub
                                Else
                                    ' A trailing backslash is stripped from the global gQueryPath,
                                    ' so "D:\Reports\" becomes "D:\Reports" before the separator
                                    ' is added back.
                                    If gQueryPath.Trim.Substring(gQueryPath.Trim.Length() - 1, 1) = "\" Then gQueryPath = gQueryPath.Trim.Substring(0, gQueryPath.Trim.Length() - 1)
                                    FileName = gQueryPath & "\Безымянный." & ExcelExt
                                End If
                            End If
                        End If
                    Else
                        ' Replaces the file's extension with ExcelExt.
                        ' Example: "report.xls" with "xlsx" gives "report.xlsx".
                        FileName = Path.ChangeExtension(gQueryFileName.Trim, ExcelExt)
                    End If
                    objWorkbook.SaveAs(FileName)
                    MsgBox("Создан файл: " & FileName & vbCrLf, MsgBoxStyle.Information, "Сообщение")
                    ' sFileNameXls is set only after SaveAs succeeds, and a failed save leaves
                    ' through the Catch before the file is opened.
                    sFileNameXls = FileName
                Catch exc As Exception
                    MsgBox("Ошибка записи в файл: " & FileName & _
                            vbCrLf & "Возможно файл открыт или используется другим пользователем." _
                            & vbCrLf, MsgBoxStyle.Exclamation, "Сообщение")
                    Exit Sub
                Finally
                    ' This inner Finally releases the data and quits Excel whether or not the save
                    ' succeeded. It sets objExcel to Nothing, so the outer Finally does not quit
                    ' Excel a second time.
                    habDataSet.Reset()
                    habDataSet.Clear()
                    objExcel.Quit()
                    objExcel = Nothing
                End Try
                ' Forcing a collection and waiting for finalizers lets the released COM wrappers
                ' be finalized before the file is handed on to be opened.
                System.GC.Collect()
                System.GC.WaitForPendingFinalizers()

                Try
                    ' ShowByViewerFromReestr receives the saved file name and the form's window
                    ' handle. Any exception there only shows a message naming the file, and the
                    ' saved file stays in place.
                    Call ShowByViewerFromReestr(sFileNameXls, Handle)
                Catch ex As Exception
                    MsgBox("Ошибка открытия файла: " & sFileNameXls & _
                    vbCrLf & "с помощью Excel.exe" & vbCrLf _
                    & "Запустите приложение Excel и откройте вышеназванный файл." _
                    , MsgBoxStyle.Exclamation, "Сообщение")
                    Exit Sub
                End Try


            Else
                ' An empty result creates no workbook, and the instance started above is quit in
                ' the outer Finally.
                habDataSet.Reset()
                habDataSet.Clear()
                MsgBox("Информация не найдена по указанным условиям отбора информации." & vbCrLf & _
                       "Измените условия отбора информации. ", MsgBoxStyle.Information, "Сообщение")
                Exit Sub
            End If


        Catch ex As Exception
            ' Any failure while opening the connection, filling the DataSet or building the sheet
            ' ends up here, with the exception text shown.
            MsgBox("Ошибка чтения информации." & vbCrLf & ex.Message.ToString, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
            Exit Sub
        Finally
            ' Quit is wrapped in its own Try so that a failing Excel instance cannot stop the
            ' cleanup steps that follow.
            If objExcel IsNot Nothing Then
                Try
                    objExcel.Quit()
                Catch
                End Try
                objExcel = Nothing
            End If

            ' Closing the connection and restoring the culture run on every path through the Try,
            ' including each Exit Sub.
            gConString.Close()
            Thread.CurrentThread.CurrentCulture = OldRegionalSettings

            btnOpenInExcel.Enabled = True
        End Try

    End Sub
#End Region

#Region " /* ЗАКРЫТИЕ ФОРМЫ */ "
    ''' <summary>
    ''' The cancel buttons on steps 2 and 3 and the back button on step 1 all simply close the form.
    ''' </summary>
    Private Sub BtnCancelPanel2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelPanel2.Click
        Me.Close()
    End Sub

    Private Sub BtnCancelPanel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelPanel3.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBackPanel1.Click
        Me.Close()
    End Sub
#End Region

#Region " /* ПЕРЕХОДЫ ШАГОВ  НАЗАД */ "

    Private Sub BtnBackPanel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBackPanel2.Click
        ClickBackPanel2()
    End Sub

    ''' <summary>
    ''' Stores the condition rows currently shown for the selected column, then returns the wizard
    ''' to step 1. The rows must be read before the controls are disposed at the end.
    ''' </summary>
    Private Sub ClickBackPanel2()
        Dim iterator As Integer
        Dim info As Query.frmQuery.Info

        If CurrentIndexInListColumnsPanel2 <> -1 Then
            ' The column's ArrayList is cleared first, so the stored conditions are rebuilt rather
            ' than appended to.
            CType(Arrays(CurrentIndexInListColumnsPanel2), System.Collections.ArrayList).Clear()
            ' PanelPanel2 holds one row per three controls. Control 3k contains the And radio
            ' button as its first child, 3k+1 is the condition and 3k+2 is the value.
            For iterator = 0 To CType(PanelPanel2.Controls.Count / 3 - 1, Integer)
                info = New Query.frmQuery.Info()
                info.cmbConditionForColumn = Me.PanelPanel2.Controls(iterator * 3 + 1).Text
                info.cmbDataColumn = Me.PanelPanel2.Controls(iterator * 3 + 2).Text
                If CType(Me.PanelPanel2.Controls(iterator * 3).Controls(0), RadioButton).Checked = True Then
                    info.rbAnd = True
                Else
                    info.rbAnd = False
                End If
                ' A row is kept only when it has a condition, and its value is either filled in or
                ' its value control is disabled. A condition whose enabled value is empty is
                ' dropped.
                If Trim(info.cmbConditionForColumn) <> "" And (Not PanelPanel2.Controls(iterator * 3 + 2).Enabled _
                        Or Trim(info.cmbDataColumn) <> "") Then
                    CType(Arrays(CurrentIndexInListColumnsPanel2), System.Collections.ArrayList).Add(info)
                End If
            Next
        End If

        ' The current list selection is remembered as the column whose conditions are being
        ' edited.
        CurrentIndexInListColumnsPanel2 = ListColumnsPanel2.SelectedIndex
        Me.PanelQuery.Visible = True
        Me.PanelUsl.Visible = False
        Me.PanelOrd.Visible = False
        If blnFlagNewQuery = True Then
            Me.Text = "[Безымянный]   Шаг 1 из 3 - Выбор источника информации"
        Else
            Me.Text = "[" & gQueryFileName & "]   Шаг 1 из 3 - Выбор источника информации"
        End If
        ' Disposing control 0 removes it, so this is repeated Count times as the rest shift down.
        For iterator = 0 To Me.PanelPanel2.Controls.Count - 1
            Me.PanelPanel2.Controls(0).Dispose()
        Next
    End Sub


    Private Sub BtnBackPanel3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBackPanel3.Click
        ClickBackPanel3()
    End Sub


    ''' <summary>
    ''' Returns to step 2 and selects the column returned by GetFirstUsl when that index is 0 or
    ''' greater. It then syncs CurrentIndexInListColumnsPanel2 to whatever is selected, so the next
    ''' save of condition rows targets the shown column.
    ''' </summary>
    Private Sub ClickBackPanel3()

        Me.PanelUsl.Visible = True
        Me.PanelOrd.Visible = False
        Me.PanelQuery.Visible = False

        If blnFlagNewQuery = True Then
            Me.Text = "[Безымянный]   Шаг 2 из 3 - Выбор условий отбора информации"
        Else
            Me.Text = "[" & gQueryFileName & "]   Шаг 2 из 3 - Выбор условий отбора информации"
        End If

        Dim intIndexGotUsl As Integer
        intIndexGotUsl = GetFirstUsl()
        If intIndexGotUsl >= 0 Then
            Me.ListColumnsPanel2.SelectedIndex = intIndexGotUsl
        End If

        CurrentIndexInListColumnsPanel2 = ListColumnsPanel2.SelectedIndex

    End Sub
#End Region

    ''' <summary>
    ''' A query that has never been saved goes through SaveAsQuery, and an existing one is written
    ''' by SaveQuery.
    ''' </summary>
    Private Sub btnSaveOtchet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveOtchet.Click

        If blnFlagNewQuery = True Then
            Call SaveAsQuery()
        Else
            Call SaveQuery()
        End If

    End Sub

End Class
