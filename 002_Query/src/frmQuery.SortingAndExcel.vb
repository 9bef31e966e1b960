' Handles the three sort-order combo boxes and the export of query results to Excel. The combo
' handlers keep the combos in step: an item chosen at one sort level is taken out of the lower
' levels and put back when the choice changes, and each level is enabled only while the level
' above has a pick other than index 0. The owner-draw handler shows those items in bold when they
' appear in SelectedItemsInListColumnsPanel2. The export builds the query with MakeQuery3, fills a
' DataSet from Query3 on gConString, and writes one block of values into a late-bound Excel
' workbook. It then saves the workbook, quits Excel, and opens the saved file.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Globalization
Imports System.Drawing.Drawing2D
Imports System.IO

Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

#Region " Code added by Variables.AddFormVariables "
#End Region

    ''' <summary>
    ''' Draws each item in the three order combos itself: a highlight background for the selected
    ''' row, and a bold font when the item text is in SelectedItemsInListColumnsPanel2.
    ''' </summary>
    Private Sub cmbOrder1_2_3_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmbOrder1.DrawItem, cmbOrder2.DrawItem, cmbOrder3.DrawItem
        Dim Combo As ComboBox = CType(sender, ComboBox)
        Dim g As Graphics
        Dim TextBrush As Brush
        Dim Back As SolidBrush
        Dim ItemText As String
        Dim TextColor As System.Drawing.Color
        g = e.Graphics

        If (e.State And DrawItemState.Selected) <> 0 Then
            g.FillRectangle(SystemBrushes.Highlight, e.Bounds)
            TextColor = Color.White
        Else
            g.FillRectangle(Brushes.White, e.Bounds)
            TextColor = Color.Black
        End If

        ' A negative index comes for the empty edit area, so no item text is read then.
        If e.Index >= 0 Then
            ItemText = Combo.Items(e.Index).ToString
        End If

        ' Bottom minus Height is Top, so this rectangle covers exactly e.Bounds.
        Dim RectF1 As New System.Drawing.RectangleF(e.Bounds.Left, e.Bounds.Bottom - e.Bounds.Height, e.Bounds.Width, e.Bounds.Height)

        If SelectedItemsInListColumnsPanel2.IndexOf(ItemText) >= 0 Then
            ' The numeric Font arguments are the GraphicsUnit and the GDI character set. The fonts
            ' and brushes are disposed at once because this handler runs for every item repaint.
            Using strFont As Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, 3, 204), ItemBrush As New SolidBrush(TextColor)
                g.DrawString(ItemText, strFont, ItemBrush, RectF1)
            End Using

            Using BlackPen As Pen = New Pen(TextColor)
                BlackPen.DashStyle = DashStyle.Solid
            End Using
        Else
            Using strFont As Font = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, 3, 204), ItemBrush As New SolidBrush(TextColor)
                g.DrawString(ItemText, strFont, ItemBrush, RectF1)
            End Using

            Using BlackPen As Pen = New Pen(TextColor)
                BlackPen.DashStyle = DashStyle.Solid
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Index 0 means no first sort level. For any other pick, the previous pick (Prev) goes back
    ''' into combos 2 and 3 at its old position, and the new pick is removed from both, so the same
    ''' column can't be chosen twice. A Prev.index of -2 marks that nothing was picked before.
    ''' </summary>
    Private Sub cmbOrder1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOrder1.SelectedIndexChanged
        If cmbOrder1.SelectedIndex <> 0 Then
            If Prev.index <> -2 Then
                ' The old position can lie past the end of cmbOrder3, because combo 2's handler
                ' may have removed items from it. Insert then appends instead of throwing.
                If Prev.index + 1 > cmbOrder3.Items.Count Then 'added to handle the case that Prev.index + 1 > cmbOrder3.Items.Count
                    cmbOrder3.Items.Insert(cmbOrder3.Items.Count, Prev.Value)
                Else
                    cmbOrder3.Items.Insert(Prev.index, Prev.Value)
                End If
                cmbOrder2.Items.Insert(Prev.index, Prev.Value)
            End If
            ' Record the pick before removing it, so the next change can restore it at the same
            ' index.
            Prev.Value = cmbOrder1.SelectedItem
            Prev.index = cmbOrder1.SelectedIndex
            cmbOrder3.Items.Remove(cmbOrder1.SelectedItem)
            cmbOrder2.Items.Remove(cmbOrder1.SelectedItem)
            ' Enabling level 2 defaults it to ascending.
            Me.cmbOrder2.Enabled = True
            Me.GroupBox5.Text = "Затем по"
            Me.rbASC2.Enabled = True
            Me.rbASC2.Checked = True
            Me.rbDESC2.Enabled = True
        Else
            ' Setting index 0 raises cmbOrder2_SelectedIndexChanged, which in turn disables level
            ' 3, so clearing level 1 cascades down both levels.
            Me.cmbOrder2.SelectedIndex = 0
            Me.cmbOrder2.Enabled = False
            Me.GroupBox5.Text = ""
            Me.rbASC2.Enabled = False
            Me.rbASC2.Checked = False
            Me.rbDESC2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Works like the level-1 handler but affects only cmbOrder3, tracking the previous level-2
    ''' pick in Prev2.
    ''' </summary>
    Private Sub cmbOrder2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOrder2.SelectedIndexChanged
        If cmbOrder2.SelectedIndex <> 0 Then
            If Prev2.index <> -2 Then
                ' The old pick is restored to cmbOrder3 only if neither combo 1 nor combo 2 now
                ' holds it and cmbOrder3 doesn't already list it. This keeps duplicates out when
                ' the user moves a value between levels.
                If (cmbOrder1.SelectedItem <> Prev2.Value) And (cmbOrder2.SelectedItem <> Prev2.Value) And cmbOrder3.Items.IndexOf(Prev2.Value) = -1 Then
                    cmbOrder3.Items.Insert(Prev2.index, Prev2.Value)
                End If
            End If
            Prev2.Value = cmbOrder2.SelectedItem
            Prev2.index = cmbOrder2.SelectedIndex
            cmbOrder3.Items.Remove(cmbOrder2.SelectedItem)
            Me.cmbOrder3.Enabled = True
            Me.GroupBox6.Text = "В последнюю очередь по"
            Me.rbASC3.Enabled = True
            Me.rbASC3.Checked = True
            Me.rbDESC3.Enabled = True
        Else
            ' Index 0 on level 2 clears and disables level 3 the same way.
            Me.cmbOrder3.SelectedIndex = 0
            Me.cmbOrder3.Enabled = False
            Me.GroupBox6.Text = ""
            Me.rbASC3.Enabled = False
            Me.rbASC3.Checked = False
            Me.rbDESC3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Exports the result of Query3 to a new Excel workbook and opens it. The button stays disabled
    ''' while this runs and is re-enabled in the outer Finally, which every Exit Sub inside the
    ''' outer Try also passes through.
    ''' </summary>
    Private Sub btnOpenInExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenInExcel.Click
        Dim DataSet As DataSet
        Dim CountRow As Integer
        Dim arrValue As Object(,)
        Dim i As Integer
        Dim y As Integer
        Dim CurrentCultureInfo As Globalization.CultureInfo
        Dim CurrentDateTimeFormatInfo As Globalization.DateTimeFormatInfo
        Dim CurrentNumberFormatInfo As Globalization.NumberFormatInfo
        Dim strValue As String
        Dim strPath As String
        Dim strType As String
        Dim NumberDecimalSymbol As Integer
        Dim NumberDecimalLegth As Integer
        Dim PosDecimalSymbol As Integer
        Dim objExcel As Object

        ' The whole culture is saved here so the Finally block can restore it after the thread is
        ' switched to en-US.
        CurrentCultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        CurrentDateTimeFormatInfo = System.Threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat
        CurrentNumberFormatInfo = System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat

        Me.btnOpenInExcel.Enabled = False
        ' MakeQuery3 has to run before Query3 is read by the data adapter below.
        MakeQuery3()
        Try
            ' CreateObject fails when no Excel COM server is registered. That is reported, and the
            ' handler leaves before any database work.
            objExcel = CreateObject("Excel.Application")
        Catch ErrorExcel As Exception
            objExcel = Nothing
            Beep()
            MsgBox("На Вашем компьютере не установлен Microsoft Excel.", MsgBoxStyle.Exclamation, "Сообщение об ошибке")
            Me.btnOpenInExcel.Enabled = True
            Exit Sub
        End Try
        DataSet = New DataSet
        Try
            ' The thread culture becomes en-US for the Excel calls, but the user's date and number
            ' formats are copied back in. Later string conversions and the date patterns chosen
            ' for columns therefore still follow the user's settings.
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            Thread.CurrentThread.CurrentCulture.DateTimeFormat = CurrentDateTimeFormatInfo
            Thread.CurrentThread.CurrentCulture.NumberFormat = CurrentNumberFormatInfo
            gConString.Open()
            Dim DataAdapter1 As SqlDataAdapter = New SqlDataAdapter(Query3, gConString)
            DataAdapter1.SelectCommand.CommandTimeout = gDefaultCommandTimeout
            DataAdapter1.Fill(DataSet)
            If DataSet.Tables(0).Rows.Count > 0 Then
                ' CountRow counts sheet rows: data rows plus one header row when captions are
                ' shown.
                CountRow = DataSet.Tables(0).Rows.Count + IIf(Me.ChkShowCaptionColumns.Checked, 1, 0)
                Try
                    ' Excel version 12 or later saves as xlsx. A lower version leaves ExcelExt as
                    ' it was, and only a failure to read or convert Version forces xls.
                    If StrToDouble(objExcel.Version.Trim) >= 12 Then
                        Me.ExcelExt = "xlsx"
                    End If
                Catch
                    Me.ExcelExt = "xls"
                End Try
                ' The xls format holds at most 65,536 rows. For example, 65,536 data rows plus a
                ' header row gives 65,537 and blocks the export.
                If Me.ExcelExt = "xls" AndAlso CountRow > 65536 Then
                    DataSet.Reset()
                    DataSet.Clear()
                    MsgBox("Количество строк, возвращенных запросом, превышает 65 536." & vbNewLine & _
                    "MS Excel имеет ограничение - не более 65 536 строк." & vbNewLine & _
                    "Укажите дополнительные условия для уменьшения количества строк," & vbNewLine & _
                    "возвращаемых запросом.", MsgBoxStyle.Information, "Сообщение")
                    Exit Sub
                End If
                Dim wb As Object = objExcel.Workbooks.Add
                Dim ws As Object

                ws = wb.Worksheets(1)

                ' The upper bounds are the row and column counts, so the array has one spare row
                ' and one spare column. The Resize below writes only the filled part.
                ReDim arrValue(DataSet.Tables(0).Rows.Count + IIf(Me.ChkShowCaptionColumns.Checked, 1, 0), DataSet.Tables(0).Columns.Count)

                If Me.ChkShowCaptionColumns.Checked Then
                    For i = 0 To DataSet.Tables(0).Columns.Count - 1
                        arrValue(0, i) = DataSet.Tables(0).Columns(i).ColumnName
                    Next
                    y = 1
                Else
                    y = 0
                End If

                ' Values are copied into one 2-D array so the sheet can be filled with a single
                ' Value assignment instead of one COM call per cell.
                For CountRow = 0 To DataSet.Tables(0).Rows.Count - 1
                    For i = 0 To DataSet.Tables(0).Columns.Count - 1
                        ' Null cells are stored as DBNull unchanged.
                        If Convert.IsDBNull(DataSet.Tables(0).Rows(CountRow).Item(i)) Then
                            arrValue(CountRow + y, i) = DataSet.Tables(0).Rows(CountRow).Item(i)
                        Else
                            strType = CType(DataSet.Tables(0).Columns(i).DataType, Type).Name
                            Select Case strType
                                Case "String"
                                    ' Strings are trimmed and cut to their first 910 characters.
                                    If DataSet.Tables(0).Rows(CountRow).Item(i).ToString.Trim.Length >= 910 Then
                                        arrValue(CountRow + y, i) = DataSet.Tables(0).Rows(CountRow).Item(i).ToString.Trim.Substring(0, 910)
                                    Else
                                        arrValue(CountRow + y, i) = DataSet.Tables(0).Rows(CountRow).Item(i).ToString.Trim
                                    End If
                                Case "Decimal"
                                    arrValue(CountRow + y, i) = DataSet.Tables(0).Rows(CountRow).Item(i)
                                Case "Int32"
                                    arrValue(CountRow + y, i) = DataSet.Tables(0).Rows(CountRow).Item(i)
                                Case "DateTime"
                                    arrValue(CountRow + y, i) = DataSet.Tables(0).Rows(CountRow).Item(i)
                                Case Else
                                    arrValue(CountRow + y, i) = DataSet.Tables(0).Rows(CountRow).Item(i)
                            End Select
                        End If
                    Next
                Next

                ' CountRow is reused here as the column index. Each column's number format is set
                ' on its data rows before the values are written, so string values land in cells
                ' already formatted as text.
                For CountRow = 0 To DataSet.Tables(0).Columns.Count - 1
                    strType = CType(DataSet.Tables(0).Columns(CountRow).DataType, Type).Name
                    ' The range covers only the data rows. For example, with captions on and 10
                    ' rows it spans rows 2 to 11 of the column whose name aNameColumnsExcel gives
                    ' for this index.
                    Dim oRange As Object = ws.Range(aNameColumnsExcel(CountRow) & (1 + y).ToString(), aNameColumnsExcel(CountRow) & (DataSet.Tables(0).Rows.Count + y).ToString())
                    With oRange
                        Select Case strType
                            Case "String"
                                .HorizontalAlignment = 2 ' xlLeft = 2
                                .NumberFormat = "@" ' Text format = "@"
                            Case "Decimal"
                                .HorizontalAlignment = 4
                                NumberDecimalLegth = 0
                                NumberDecimalSymbol = 0
                                ' Finds the largest number of digits after the decimal separator
                                ' over all non-null values. The string form uses the user's number
                                ' format kept on the thread.
                                For i = 0 To DataSet.Tables(0).Rows.Count - 1
                                    If Not Convert.IsDBNull(DataSet.Tables(0).Rows(i).Item(CountRow)) Then
                                        strValue = DataSet.Tables(0).Rows(i).Item(CountRow)
                                        PosDecimalSymbol = InStr(1, strValue, Common.strDecimalSymbol)
                                        If PosDecimalSymbol <> 0 Then
                                            ' The number of digits after the separator is the
                                            ' trimmed length minus its 1-based position. For
                                            ' example, "12,345" with "," at position 3 gives 6 - 3
                                            ' = 3 digits.
                                            NumberDecimalLegth = strValue.Trim.Length - PosDecimalSymbol
                                            If NumberDecimalLegth > NumberDecimalSymbol Then
                                                NumberDecimalSymbol = NumberDecimalLegth
                                            End If
                                        End If
                                    End If
                                Next
                                NumberDecimalLegth = NumberDecimalSymbol
                                If NumberDecimalLegth = 0 Then
                                    .NumberFormat = "#0"
                                Else
                                    ' PadRight fills up to 3 + digits characters. With 3 digits,
                                    ' "#0." becomes "#0.000".
                                    .NumberFormat = "#0.".PadRight(3 + NumberDecimalLegth, "0"c)
                                End If
                            Case "Int32"
                                .NumberFormat = "0"
                            Case "DateTime"
                                .HorizontalAlignment = 3 ' xlCenter = 3
                                ' Dates default to the short date pattern. One non-null value with
                                ' a non-zero time part switches the whole column to date plus long
                                ' time, and the scan stops there.
                                .NumberFormat = Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern
                                For i = 0 To DataSet.Tables(0).Rows.Count - 1
                                    If Not Convert.IsDBNull(DataSet.Tables(0).Rows(i).Item(CountRow)) Then
                                        If Hour(DataSet.Tables(0).Rows(i).Item(CountRow)) <> 0 Or _
                                            Minute(DataSet.Tables(0).Rows(i).Item(CountRow)) <> 0 Or _
                                            Second(DataSet.Tables(0).Rows(i).Item(CountRow)) <> 0 Then
                                            'Datetime column has dates with time.
                                            .NumberFormat = Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern & " " & Thread.CurrentThread.CurrentCulture.DateTimeFormat.LongTimePattern
                                            Exit For
                                        End If
                                    End If
                                Next
                        End Select

                    End With
                    oRange = Nothing
                Next

                ' A1 resized to sheet rows by columns matches the filled part of arrValue, so the
                ' spare row and column are never written.
                With ws.Range("A1").Resize(DataSet.Tables(0).Rows.Count + IIf(Me.ChkShowCaptionColumns.Checked, 1, 0), DataSet.Tables(0).Columns.Count)
                    .Value = arrValue
                End With

                ' Header cells are text, bold and centered. AutoFit sizes each whole column after
                ' the values are in place.
                If Me.ChkShowCaptionColumns.Checked Then
                    For i = 1 To DataSet.Tables(0).Columns.Count
                        With ws.Rows(1).Cells(i)
                            .NumberFormat = "@"
                            .Font.Bold = True
                            .HorizontalAlignment = 3 ' xlCenter = 3
                            .EntireColumn.AutoFit()
                        End With
                    Next
                End If

                ' With alerts off, SaveAs overwrites an existing file without asking.
                objExcel.DisplayAlerts = False

                Try
                    ' With no query file name, the default file name goes to gAppSELNEZOPath when
                    ' no query path is set. Otherwise it goes to the configured directory, which
                    ' must exist, or is a bare relative name when the path has no directory part.
                    If gQueryFileName.Trim.Length = 0 Then
                        If gQueryPath.Trim.Length = 0 Then
                            strPath = gAppSELNEZOPath & "\Безымянный." & Me.ExcelExt
                        Else
                            strValue = Path.GetDirectoryName(gQueryPath.Trim)
                            If strValue.Trim.Length = 0 Then
                                strPath = "Безымянный." & Me.ExcelExt
                            Else
                                If Not Directory.Exists(gQueryPath.Trim) Then
                                    Beep()
                                    MsgBox("Результат выполнения запроса не сохранен в " & Me.ExcelExt & "-файл." & vbNewLine & _
                                                "Не найден каталог для сохранения результатов выполнения запросов." & vbNewLine & _
                                                "Каталог, указанный в настройках: " & gQueryPath.Trim, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
                                    Exit Sub
                                End If
                                ' One trailing backslash is stripped from the global gQueryPath
                                ' itself, so the later concatenation doesn't double it.
                                If gQueryPath.Trim.Substring(gQueryPath.Trim.Length - 1, 1) = "\" Then
                                    gQueryPath = gQueryPath.Trim.Substring(0, gQueryPath.Trim.Length - 1)
                                End If
                                strPath = gQueryPath & "\Безымянный." & Me.ExcelExt
                            End If
                        End If
                    Else
                        ' Replaces the extension of gQueryFileName with the new one. For example,
                        ' "r.QDF" with "xlsx" gives "r.xlsx".
                        strPath = Path.ChangeExtension(gQueryFileName.Trim, Me.ExcelExt)
                    End If
                    ' Any SaveAs failure, including one from a locked file, is reported by the
                    ' Catch below. The inner Finally still quits Excel.
                    wb.SaveAs(strPath)
                    MsgBox("Создан файл: " & strPath & vbNewLine, MsgBoxStyle.Information, "Сообщение")
                Catch ErrorSaveFile As Exception
                    MsgBox("Ошибка записи в файл: " & strPath & vbNewLine & _
                        "Возможно файл открыт или используется другим пользователем." & vbNewLine, MsgBoxStyle.Exclamation, "Сообщение")
                    Exit Sub
                Finally
                    'Clean up: DataSet
                    DataSet.Reset()
                    DataSet.Clear()
                    ' Quitting here and setting objExcel to Nothing means the outer Finally skips
                    ' its own Quit.
                    objExcel.Quit()
                    objExcel = Nothing
                End Try
                ' Forcing a collection and waiting for finalizers releases the leftover COM
                ' references, so the Excel instance can end before the saved file is opened.
                GC.Collect()
                GC.WaitForPendingFinalizers()
                Try
                    ' Opens the saved file through ShowByViewerFromReestr, passing the form's
                    ' window handle. A failure only asks the user to open the file by hand.
                    ShowByViewerFromReestr(strPath, Me.Handle)
                Catch Err As Exception
                    MsgBox("Ошибка открытия файла: " & strPath & vbNewLine & _
                            "с помощью Excel." & vbNewLine & _
                            "Запустите приложение Excel и откройте вышеназванный файл.", MsgBoxStyle.Exclamation, "Сообщение")
                    Exit Sub
                End Try
            Else
                'Clean up: DataSet
                DataSet.Reset()
                DataSet.Clear()
                MsgBox("Информация не найдена по указанным условиям отбора информации." & vbNewLine & _
                    "Измените условия отбора информации. ", MsgBoxStyle.Information, "Сообщение")
                Exit Sub
            End If
        Catch ErrMakeMdb As Exception
            ' Errors from opening the connection, running the query or calling Excel all end here
            ' with the error message shown.
            MsgBox("Ошибка чтения информации." & vbNewLine & ErrMakeMdb.Message.ToString, MsgBoxStyle.Exclamation, "Сообщение об ошибке")
        Finally
            ' Quit is wrapped in its own Try so that an Excel failure can't stop the connection
            ' close and culture restore that follow.
            If objExcel IsNot Nothing Then
                Try
                    objExcel.Quit()
                Catch
                End Try
                objExcel = Nothing
            End If
            ' Closing the connection and restoring the culture happen on every path, including
            ' each early Exit Sub.
            gConString.Close()
            Thread.CurrentThread.CurrentCulture = CurrentCultureInfo
            Me.btnOpenInExcel.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Both cancel buttons and the back button on panel 1 just close the form.
    ''' </summary>
    Private Sub BtnCancelPanel2_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancelPanel2.Click
        Me.Close()
    End Sub

    Private Sub BtnCancelPanel3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancelPanel3.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBackPanel1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Going back from panel 2 is handed off to ClickBackPanel2.
    ''' </summary>
    Private Sub BtnBackPanel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBackPanel2.Click
        ClickBackPanel2()
    End Sub
End Class
