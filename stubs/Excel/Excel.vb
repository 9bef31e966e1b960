' Stands in for Microsoft Excel's automation server: CreateObject("Excel.Application") finds this class by its
' ProgId (Mono has no COM; its Microsoft.VisualBasic looks for a class with that ProgId beside the program).
' Only the members that Query's export (frmQuery.SortingAndExcel.vb) and VELVATIX's VK.ExportToExcel call. A sheet keeps its
' cells (value, number format); Workbook.SaveAs writes them as tab-separated text, each value shown in its
' cell's number format, one line per row.
Imports System.Runtime.InteropServices

<ProgId("Excel.Application")>
Public Class Application
    Public DisplayAlerts As Boolean = True
    Public ReadOnly Workbooks As New Workbooks

    ' Below 12, so the callers save as .xls (the text written is the same either way).
    Public ReadOnly Property Version As String
        Get
            Return "11.0"
        End Get
    End Property

    Public Sub Quit()
        Workbooks.Items.Clear()
    End Sub
End Class

Public Class Workbooks
    Friend ReadOnly Items As New List(Of Workbook)

    Public Function Add() As Workbook
        Dim wb As New Workbook
        Items.Add(wb)
        Return wb
    End Function
End Class

Public Class Workbook
    Private ReadOnly sheets As New List(Of Worksheet) From {New Worksheet}

    Public Function Worksheets(ByVal Index As Object) As Worksheet
        Return sheets(CInt(Index) - 1)
    End Function

    Public Sub SaveAs(ByVal Filename As Object)
        Dim ws As Worksheet = sheets(0)
        Dim text As New System.Text.StringBuilder
        For r As Integer = 1 To ws.LastRow
            Dim line(ws.LastColumn - 1) As String
            For c As Integer = 1 To ws.LastColumn
                line(c - 1) = ws.CellText(r, c)
            Next
            text.Append(String.Join(vbTab, line)).Append(vbCrLf)
        Next
        System.IO.File.WriteAllText(CStr(Filename), text.ToString, System.Text.Encoding.UTF8)
    End Sub
End Class

Public Class Worksheet
    Friend ReadOnly Values As New Dictionary(Of Long, Object)
    Friend ReadOnly Formats As New Dictionary(Of Long, String)
    Friend LastRow As Integer
    Friend LastColumn As Integer

    ' Range("A1") or Range("A2", "A11").
    Public Function Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
        Dim r1, c1, r2, c2 As Integer
        ParseCell(CStr(Cell1), r1, c1)
        If Cell2 Is Nothing Then
            r2 = r1 : c2 = c1
        Else
            ParseCell(CStr(Cell2), r2, c2)
        End If
        Return New Range(Me, Math.Min(r1, r2), Math.Min(c1, c2), Math.Max(r1, r2), Math.Max(c1, c2))
    End Function

    Public Function Rows(ByVal RowIndex As Object) As Range
        Return New Range(Me, CInt(RowIndex), 1, CInt(RowIndex), 256)
    End Function

    Private Shared Sub ParseCell(ByVal cell As String, ByRef row As Integer, ByRef column As Integer)
        Dim i As Integer = 0
        column = 0
        cell = cell.Trim.ToUpperInvariant
        Do While i < cell.Length AndAlso Char.IsLetter(cell(i))
            column = column * 26 + (AscW(cell(i)) - AscW("A"c) + 1)
            i += 1
        Loop
        row = CInt(cell.Substring(i))
    End Sub

    Friend Shared Function Key(ByVal row As Integer, ByVal column As Integer) As Long
        Return CLng(row) * 100000 + column
    End Function

    Friend Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
        Values(Key(row, column)) = value
        LastRow = Math.Max(LastRow, row)
        LastColumn = Math.Max(LastColumn, column)
    End Sub

    ' The value as the cell shows it: "@" and General show it as it is, other formats through .NET formatting.
    Friend Function CellText(ByVal row As Integer, ByVal column As Integer) As String
        Dim value As Object = Nothing
        Dim format As String = Nothing
        If Not Values.TryGetValue(Key(row, column), value) OrElse value Is Nothing OrElse IsDBNull(value) Then Return ""
        Formats.TryGetValue(Key(row, column), format)
        If format Is Nothing OrElse format = "@" OrElse TypeOf value Is String OrElse Not TypeOf value Is IFormattable Then
            Return value.ToString
        End If
        Return CType(value, IFormattable).ToString(format, System.Globalization.CultureInfo.CurrentCulture)
    End Function
End Class

Public Class Range
    Private ReadOnly sheet As Worksheet
    Private ReadOnly row1, column1, row2, column2 As Integer
    Public HorizontalAlignment As Object
    Public ReadOnly Font As New Font

    Friend Sub New(ByVal sheet As Worksheet, ByVal row1 As Integer, ByVal column1 As Integer, ByVal row2 As Integer, ByVal column2 As Integer)
        Me.sheet = sheet
        Me.row1 = row1 : Me.column1 = column1 : Me.row2 = row2 : Me.column2 = column2
    End Sub

    Public Function Resize(ByVal RowSize As Object, ByVal ColumnSize As Object) As Range
        Return New Range(sheet, row1, column1, row1 + CInt(RowSize) - 1, column1 + CInt(ColumnSize) - 1)
    End Function

    Public Function Cells(ByVal Index As Object) As Range
        Dim c As Integer = column1 + CInt(Index) - 1
        Return New Range(sheet, row1, c, row1, c)
    End Function

    Public ReadOnly Property EntireColumn As Range
        Get
            Return New Range(sheet, 1, column1, 65536, column2)
        End Get
    End Property

    ' Text has no column widths.
    Public Sub AutoFit()
    End Sub

    Public WriteOnly Property NumberFormat As Object
        Set(ByVal format As Object)
            For r As Integer = row1 To row2
                For c As Integer = column1 To column2
                    sheet.Formats(Worksheet.Key(r, c)) = CStr(format)
                Next
            Next
        End Set
    End Property

    ' A two-dimensional array fills the range from its first element; a single value fills every cell.
    Public WriteOnly Property Value As Object
        Set(ByVal values As Object)
            Dim arr As Array = TryCast(values, Array)
            For r As Integer = row1 To row2
                For c As Integer = column1 To column2
                    If arr IsNot Nothing AndAlso arr.Rank = 2 Then
                        sheet.SetValue(r, c, arr.GetValue(arr.GetLowerBound(0) + r - row1, arr.GetLowerBound(1) + c - column1))
                    Else
                        sheet.SetValue(r, c, values)
                    End If
                Next
            Next
        End Set
    End Property
End Class

Public Class Font
    Public Bold As Boolean
End Class
