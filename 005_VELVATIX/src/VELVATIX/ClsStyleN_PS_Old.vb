' Column style that colours text from three other columns of the same row, named through
' StyleN_PS. It acts only while FrmListPS.Priz_Color is set and takes the current row from
' FrmListPS.FGrid. A filled close date gives green, or else an end date at or before now gives
' red. A filled PRIZ_PROJECT then overrides either colour with blue. The current row gets the
' lighter variant.
Option Strict Off
Option Explicit On 
Imports System.Drawing
Imports System.Windows.Forms
Namespace VELVATIX
Public Class ClsStyleN_PS_Old
    Inherits DataGridTextBoxColumn

    ' Объявляем переменные - указатели на нужные нам колонки   

    Dim _valueD_CLOSE As String = ""
    ''' <summary>
    ''' Column name for the end date, consulted only when the close-date cell is null.
    ''' </summary>
    Dim _valueD_END As String = ""
    ''' <summary>
    ''' Column name whose non-null value marks a row for blue text.
    ''' </summary>
    Dim _valuePRIZ_PROJECT As String = ""

    '============================

    Sub New()
        MyBase.New()
    End Sub

    '================================
    ' Процедура для передачи значений колонок

    Public Sub StyleN_PS(ByVal ValueD_CLOSE As String, ByVal ValueD_END As String, ByVal ValuePRIZ_PROJECT As String)

        ' All three names must be set before painting, because Paint looks up every one of them
        ' for each row.
        _valueD_CLOSE = ValueD_CLOSE
        _valueD_END = ValueD_END
        _valuePRIZ_PROJECT = ValuePRIZ_PROJECT

    End Sub

    '================================

    ' Перекрываем базовый метод отображения колонок в таблице
    Protected Overrides Overloads Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)

      
        Dim drv As DataRowView = CType(source.List(rowNum), DataRowView)

        If FrmListPS.Priz_Color Then
            Dim CurrentRow As Integer = 0

            CurrentRow = FrmListPS.FGrid.CurrentRowIndex

            ' Any non-null close date makes the row green, whatever its end date holds.
            If Not IsDBNull(drv.Item(_valueD_CLOSE)) Then

                If CurrentRow <> rowNum Then
                    foreBrush = Brushes.Green
                Else
                    foreBrush = Brushes.LightGreen
                End If
            Else

                If Not IsDBNull(drv.Item(_valueD_END)) Then
                    ' The comparison is late-bound against the current time. An end date equal to
                    ' now counts as reached, and future dates leave the default brush.
                    If drv.Item(_valueD_END) <= Now() Then
                        If CurrentRow <> rowNum Then
                            foreBrush = Brushes.Red
                        Else
                            foreBrush = Brushes.Tomato
                        End If
                    End If
                End If

            End If
            ' This test runs after the green/red choice, so blue takes precedence. For example, a
            ' row with both a close date and a project value is drawn blue.
            If Not IsDBNull(drv.Item(_valuePRIZ_PROJECT)) Then

                If CurrentRow <> rowNum Then
                    foreBrush = Brushes.Blue
                Else
                    foreBrush = Brushes.SkyBlue
                End If
            End If

        End If


        ' Вызываем базовую процедуру 
        MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)

    End Sub
    '==============================
End Class
End Namespace
