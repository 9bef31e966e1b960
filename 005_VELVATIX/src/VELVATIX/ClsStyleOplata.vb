' Column style that turns text red when a named column of the row is null. StyleOplata also names
' the form, and that name chooses which form's colouring flag and grid current row apply. Three
' form names are recognised. With any other name, the flag stays False and the cell paints with
' the default brush.
Option Strict On
Option Explicit On 
Imports System.Drawing
Imports System.Windows.Forms
Namespace VELVATIX
Public Class ClsStyleOplata
    Inherits DataGridTextBoxColumn

    ' Объявляем переменные - указатели на нужные нам колонки   

    Dim _nameFORM As String = ""
    Dim _valueN_PS As String = ""


    '============================

    Sub New()
        MyBase.New()
    End Sub

    '================================
    ' Процедура для передачи значений колонок

    Public Sub StyleOplata(ByVal NameFORM As String, ByVal ValueN_PS As String)

        ' The form name is trimmed and upper-cased at paint time, so case and surrounding spaces
        ' do not matter. "frmoplata " and "FrmOplata" select the same branch.
        _nameFORM = NameFORM
        _valueN_PS = ValueN_PS

    End Sub

    '================================

    ' Перекрываем базовый метод отображения колонок в таблице
    Protected Overrides Overloads Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)

        
        Dim drv As DataRowView = CType(source.List(rowNum), DataRowView)

        Dim Priz_Color As Boolean
        Dim CurrentRow As Integer
        ' These defaults take effect when no case matches: colouring stays off, and row 0 is
        ' treated as current.
        Priz_Color = False
        CurrentRow = 0

        ' Each branch pairs a flag with the grid it belongs to, so a cell is compared against the
        ' current row of its own grid.
        Select Case _nameFORM.Trim.ToUpper

            Case "FrmOplata".ToUpper
                Priz_Color = FrmOplata.Priz_Color
                CurrentRow = FrmOplata.FGrid.CurrentRowIndex
            Case "FrmDOGOVOR_Contract_OPLATA".ToUpper
                Priz_Color = FrmDOGOVOR_Contract.GridOPLATA_Priz_Color
                CurrentRow = FrmDOGOVOR_Contract.FGridOPLATA.CurrentRowIndex
            Case "FrmDOGOVOR_Credit_OPLATA".ToUpper
                Priz_Color = FrmDOGOVOR_Credit.GridOPLATA_Priz_Color
                CurrentRow = FrmDOGOVOR_Credit.FGridOPLATA.CurrentRowIndex
        End Select

        If Priz_Color Then

            ' Only a null value triggers colouring; any filled value, even an empty one, keeps the
            ' default brush.
            If IsDBNull(drv.Item(_valueN_PS)) Then
                If CurrentRow <> rowNum Then
                    foreBrush = Brushes.Red
                Else
                    foreBrush = Brushes.Tomato
                End If
            End If

        End If

        ' Вызываем базовую процедуру 
        MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)

    End Sub
    '==============================
End Class
End Namespace
