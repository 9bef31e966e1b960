' Grid column style that recolours a cell's text when a chosen column of the same row holds "*".
' StyleFiles stores that column name, and Paint reads it for each row it draws. Colouring happens
' only while FrmFiles.Priz_Color is set. The row equal to FrmFiles.FGrid.CurrentRowIndex gets the
' lighter shade.
Option Strict Off
Option Explicit On 
Imports System.Drawing
Imports System.Windows.Forms
Namespace VELVATIX
Public Class ClsStyleFiles
    Inherits DataGridTextBoxColumn

    ' Объявляем переменные - указатели на нужные нам колонки  

    Dim _valueFILE_NOT_FOUND As String = ""

    '============================

    Sub New()
        MyBase.New()
    End Sub

    '================================
    ' Процедура для передачи значений колонок

    Public Sub StyleFiles(ByVal valueFILE_NOT_FOUND As String)


        ' This must be set before the grid paints. With the initial empty name, drv.Item is looked
        ' up by an empty column name.
        _valueFILE_NOT_FOUND = valueFILE_NOT_FOUND

    End Sub

    '================================

    ' Перекрываем базовый метод отображения колонок в таблице
    Protected Overrides Overloads Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)

       
        ' rowNum indexes the bound list, so each row is expected to be a DataRowView.
        Dim drv As DataRowView = CType(source.List(rowNum), DataRowView)

        ' The flag is read from the form, so toggling it on FrmFiles switches colouring for every
        ' column painted with this style.
        If FrmFiles.Priz_Color Then
            Dim CurrentRow As Integer

            CurrentRow = FrmFiles.FGrid.CurrentRowIndex

            If Not IsDBNull(drv.Item(_valueFILE_NOT_FOUND)) Then
                ' Option Strict is Off, so the cell object is compared late-bound with "*". Any
                ' other value leaves the default brush.
                If drv.Item(_valueFILE_NOT_FOUND) = "*" Then
                    If CurrentRow <> rowNum Then
                        ' foreBrush is a ByVal parameter, so reassigning it changes only the brush
                        ' handed to the base Paint below.
                        foreBrush = Brushes.Red
                    Else
                        foreBrush = Brushes.Tomato
                    End If

                End If


            End If
        End If

        ' Вызываем базовую процедуру 
        MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)

    End Sub
    '==============================
End Class
End Namespace
