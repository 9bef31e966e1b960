' Column style for grids that list PS rows on three forms. The name given to StylePS chooses which
' form's flag and grid current row apply. When colouring is on, a filled close date makes the text
' green, and an end date of the DOG that has been reached makes it red. A filled PRIZ_PROJECT then
' turns it blue. The selected row uses lighter shades. With an unrecognised form name, nothing is
' coloured.
Option Strict Off
Option Explicit On 
Imports System.Drawing
Imports System.Windows.Forms
Namespace VELVATIX
Public Class ClsStylePS
    Inherits DataGridTextBoxColumn

    ' Объявляем переменные - указатели на нужные нам колонки   

    Dim _nameFORM As String = ""
    Dim _valueD_CLOSE As String = ""
    Dim _valueD_END__DOG As String = ""
    Dim _valuePRIZ_PROJECT As String = ""

    '============================

    Sub New()
        MyBase.New()
    End Sub

    '================================
    ' Процедура для передачи значений колонок

    Public Sub StylePS(ByVal NameFORM As String, ByVal ValueD_CLOSE As String, ByVal ValueD_END__DOG As String, ByVal ValuePRIZ_PROJECT As String)

        ' All four values are kept for Paint. The three column names are looked up on every row,
        ' so they must exist in the bound rows.
        _nameFORM = NameFORM
        _valueD_CLOSE = ValueD_CLOSE
        _valueD_END__DOG = ValueD_END__DOG
        _valuePRIZ_PROJECT = ValuePRIZ_PROJECT

    End Sub

    '================================

    ' Перекрываем базовый метод отображения колонок в таблице
    Protected Overrides Overloads Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle, ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal backBrush As Brush, ByVal foreBrush As Brush, ByVal alignToRight As Boolean)


        Dim drv As DataRowView = CType(source.List(rowNum), DataRowView)
        Dim Priz_Color As Boolean
        Dim CurrentRow As Integer
        ' When no case matches, Priz_Color stays False and the colouring block below is skipped
        ' entirely.
        Priz_Color = False
        CurrentRow = 0

        ' Matching ignores case and surrounding spaces. The suffixes _PS distinguish the PS grid
        ' from the other grids on the same contract and credit forms.
        Select Case _nameFORM.Trim.ToUpper

            Case "FrmListPS".ToUpper
                Priz_Color = FrmListPS.Priz_Color
                CurrentRow = FrmListPS.FGrid.CurrentRowIndex
            Case "FrmDOGOVOR_Contract_PS".ToUpper
                Priz_Color = FrmDOGOVOR_Contract.GridPS_Priz_Color
                CurrentRow = FrmDOGOVOR_Contract.FGridPS.CurrentRowIndex
            Case "FrmDOGOVOR_Credit_PS".ToUpper
                Priz_Color = FrmDOGOVOR_Credit.GridPS_Priz_Color
                CurrentRow = FrmDOGOVOR_Credit.FGridPS.CurrentRowIndex
        End Select

        If Priz_Color Then

            ' A closed row is green whatever its end date holds. The end date is examined only
            ' when the close date is null.
            If Not IsDBNull(drv.Item(_valueD_CLOSE)) Then

                If CurrentRow <> rowNum Then
                    foreBrush = Brushes.Green
                Else
                    foreBrush = Brushes.LightGreen
                End If
            Else

                If Not IsDBNull(drv.Item(_valueD_END__DOG)) Then
                    ' Late-bound comparison with the current moment. An end date earlier than or
                    ' equal to now gives red, and a later one keeps the default colour.
                    If drv.Item(_valueD_END__DOG) <= Now() Then
                        If CurrentRow <> rowNum Then
                            foreBrush = Brushes.Red
                        Else
                            foreBrush = Brushes.Tomato
                        End If
                    End If
                End If

            End If
            ' This runs after the green/red decision, so a non-null project value always ends
            ' blue, even on a closed or overdue row.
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
