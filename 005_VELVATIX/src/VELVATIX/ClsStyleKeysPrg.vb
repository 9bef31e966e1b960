' Column style that colours text by the number held in another column of the row, set through
' StyleKeysPrg. Paint always reads the current row from FrmAboutProgramm.FGridKeys. There is no
' on/off flag here, unlike the other styles in this document. The highlighted row gets a lighter
' shade of each colour.
Option Strict Off
Option Explicit On 
Imports System.Drawing
Imports System.Windows.Forms
Namespace VELVATIX
Public Class ClsStyleKeysPrg
    Inherits DataGridTextBoxColumn

    ' Объявляем переменные - указатели на нужные нам колонки   

    Dim _valueDAYS_BEFORE_EXP As String = ""

    '============================

    Sub New()
        MyBase.New()
    End Sub

    '================================
    ' Процедура для передачи значений колонок

    Public Sub StyleKeysPrg(ByVal ValueDAYS_BEFORE_EXP As String)

        ' The stored name is looked up on every Paint, so it has to name an existing column of the
        ' bound rows.
        _valueDAYS_BEFORE_EXP = ValueDAYS_BEFORE_EXP
 
    End Sub

    '================================

    ' Перекрываем базовый метод отображения колонок в таблице
    Protected Overrides Overloads Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)

        Dim drv As DataRowView = CType(source.List(rowNum), DataRowView)
        Dim CurrentRow As Integer = 0

        CurrentRow = FrmAboutProgramm.FGridKeys.CurrentRowIndex

        If Not IsDBNull(drv.Item(_valueDAYS_BEFORE_EXP)) Then

            ' Both checks run in turn, and the later one wins. A value of 15 matches only this
            ' test and stays green. A value of -2 matches both and ends red. A value of 45 matches
            ' neither and keeps the default brush.
            If drv.Item(_valueDAYS_BEFORE_EXP) <= 30 Then
                If CurrentRow <> rowNum Then
                    foreBrush = Brushes.Green
                Else
                    foreBrush = Brushes.LightGreen
                End If

            End If

            ' Zero counts here as well, so a value of exactly 0 is painted red, not green.
            If drv.Item(_valueDAYS_BEFORE_EXP) <= 0 Then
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
