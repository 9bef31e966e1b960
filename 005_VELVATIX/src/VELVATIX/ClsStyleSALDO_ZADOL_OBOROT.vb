' Column style that colours a numeric difference column by sign. Negative values get red and
' positive values get green, while zero or null keeps the default colour. StyleRAZNICA gives the
' form-and-grid name and the column name. Paint maps that name to one of six grids on the contract
' and credit forms to read that grid's colouring flag and current row. The selected row uses the
' lighter shade.
Option Strict Off
Option Explicit On 
Imports System.Drawing
Imports System.Windows.Forms
Namespace VELVATIX
Public Class ClsStyleSALDO_ZADOL_OBOROT
    Inherits DataGridTextBoxColumn

    ' Объявляем переменные - указатели на нужные нам колонки   

    Dim _nameFORM As String = ""
    Dim _valueRAZNICA As String = ""


    '============================

    Sub New()
        MyBase.New()
    End Sub

    '================================
    ' Процедура для передачи значений колонок

    Public Sub StyleRAZNICA(ByVal NameFORM As String, ByVal ValueRAZNICA As String)

        ' The form name here includes the grid, for example "FrmDOGOVOR_Contract.FGridSALDO". It
        ' is matched case-insensitively after trimming.
        _nameFORM = NameFORM
        _valueRAZNICA = ValueRAZNICA


    End Sub

    '================================

    ' Перекрываем базовый метод отображения колонок в таблице
    Protected Overrides Overloads Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)


        Dim drv As DataRowView = CType(source.List(rowNum), DataRowView)

        Dim Priz_Color As Boolean
        Dim CurrentRow As Integer
        Priz_Color = False
        ' With an unmatched name, these defaults leave colouring off.
        CurrentRow = 0

        Select Case _nameFORM.Trim.ToUpper
            ' Each form has its own saldo or debt grid plus two turnover grids, and each grid
            ' carries a separate flag. Turning colouring off on one grid does not affect the
            ' others.
            Case "FrmDOGOVOR_Contract.FGridSALDO".ToUpper
                Priz_Color = FrmDOGOVOR_Contract.GridSALDO_Priz_Color
                CurrentRow = FrmDOGOVOR_Contract.FGridSALDO.CurrentRowIndex
            Case "FrmDOGOVOR_Contract.FGridOBOROT".ToUpper
                Priz_Color = FrmDOGOVOR_Contract.GridOBOROT_Priz_Color
                CurrentRow = FrmDOGOVOR_Contract.FGridOBOROT.CurrentRowIndex
            Case "FrmDOGOVOR_Contract.FGridOBOROT1Val".ToUpper
                Priz_Color = FrmDOGOVOR_Contract.GridOBOROT1Val_Priz_Color
                CurrentRow = FrmDOGOVOR_Contract.FGridOBOROT1Val.CurrentRowIndex

            Case "FrmDOGOVOR_Credit.FGridZADOL".ToUpper
                Priz_Color = FrmDOGOVOR_Credit.GridZADOL_Priz_Color
                CurrentRow = FrmDOGOVOR_Credit.FGridZADOL.CurrentRowIndex
            Case "FrmDOGOVOR_Credit.FGridOBOROT".ToUpper
                Priz_Color = FrmDOGOVOR_Credit.GridOBOROT_Priz_Color
                CurrentRow = FrmDOGOVOR_Credit.FGridOBOROT.CurrentRowIndex
            Case "FrmDOGOVOR_Credit.FGridOBOROT1Val".ToUpper
                Priz_Color = FrmDOGOVOR_Credit.GridOBOROT1Val_Priz_Color
                CurrentRow = FrmDOGOVOR_Credit.FGridOBOROT1Val.CurrentRowIndex
        End Select

        If Priz_Color Then

            If Not IsDBNull(drv.Item(_valueRAZNICA)) Then


                ' The cell is compared late-bound with 0. A value of -150 gives red (Tomato on the
                ' current row), 200 gives green, and exactly 0 matches neither branch and keeps
                ' the default brush.
                If drv.Item(_valueRAZNICA) < 0 Then
                    If CurrentRow <> rowNum Then
                        foreBrush = Brushes.Red
                    Else
                        foreBrush = Brushes.Tomato
                    End If
                ElseIf drv.Item(_valueRAZNICA) > 0 Then
                    If CurrentRow <> rowNum Then
                        foreBrush = Brushes.Green
                    Else
                        foreBrush = Brushes.LightGreen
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
