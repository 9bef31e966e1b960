' Colours the text of a DataGrid text column per row for one grid, whose switch and current row
' always come from FrmSPR_RUB. StyleSPR_RUB must run first. It stores three column names, which
' Paint then uses to read each row's values before choosing a text brush and calling the base
' Paint. The rules match the confirmation style except that blue does not depend on any other
' column.
Imports System.Data
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Namespace VELVATIX
''' <summary>
''' No form name is stored, so an instance of this class is tied to FrmSPR_RUB alone.
''' </summary>
Public Class ClsStyleSPR_RUB
    Inherits System.Windows.Forms.DataGridTextBoxColumn
    '////////////////////////////////////////////////////////////////////////////////////////
    '////                                                                                ////
    '////     СТИЛЬ "Довідник Рубрик" для проведення перевірки обов'язковості            ////
    '////                                                                                ////
    '////////////////////////////////////////////////////////////////////////////////////////
    '******** Стиль для контролю обов'язковості заповнення полів *********
    '<<< Значення поля "D_Pred_Bank" з датагріда
    Dim _valueD_Pred_Bank As String = ""
    '>>> 22.01.2007 контроль строків подання кредитної заявки
    '<<< Значення поля "DAYS_BEFORE_DATE_CHECK" з датагріда
    Dim _valueDAYS_BEFORE_DATE_CHECK As String = ""
    '<<< Значення поля "DAYS_AFTER_DATE_CHECK" з датагріда
    Dim _valueDAYS_AFTER_DATE_CHECK As String = ""
    '******** Визначення - до якої форми належить стиль ********
    Public Sub StyleSPR_RUB(ByVal ValueD_Pred_Bank As String _
                             , ByVal ValueDAYS_BEFORE_DATE_CHECK As String _
                             , ByVal ValueDAYS_AFTER_DATE_CHECK As String)
        '<<< Форма "Довідник Рубрик"
        '<<< Назва поля "D_Pred_Bank"
        _valueD_Pred_Bank = ValueD_Pred_Bank
        '>>> 22.01.2007 контроль строків подання кредитної заявки
        _valueDAYS_BEFORE_DATE_CHECK = ValueDAYS_BEFORE_DATE_CHECK

        ' These strings are column names passed to Drow.Item, so they must exist in the bound
        ' table before the first paint.
        _valueDAYS_AFTER_DATE_CHECK = ValueDAYS_AFTER_DATE_CHECK
    End Sub
    '******** Визначення - які поля перевіряти ********
    Protected Overrides Sub Paint(ByVal g As System.Drawing.Graphics, _
               ByVal bounds As System.Drawing.Rectangle, _
               ByVal source As System.Windows.Forms.CurrencyManager, _
               ByVal rowNum As Integer, _
               ByVal backBrush As System.Drawing.Brush, _
               ByVal foreBrush As System.Drawing.Brush, _
               ByVal alignToRight As Boolean)

        ' The CType cast throws InvalidCastException unless the grid's list holds DataRowView
        ' items.
        Dim Drow As DataRowView = CType(source.List(rowNum), DataRowView)

        '******** Контроль заповнення полів *********
        If FrmSPR_RUB.Priz_Color = True Then
            '<<< Форма "Довідник Рубрик"
            Dim PosRow As Integer = FrmSPR_RUB.FGrid.CurrentRowIndex

            ' Here an empty D_Pred_Bank alone is enough for blue, unlike the confirmation style,
            ' which also needs a PS_ID value.
            If IsDBNull(Drow.Item(_valueD_Pred_Bank)) Then
                ' The grid's current row gets the lighter shade of each colour and every other row
                ' gets the darker one.
                If PosRow <> rowNum Then
                    foreBrush = System.Drawing.Brushes.Blue
                Else
                    foreBrush = System.Drawing.Brushes.SkyBlue
                End If
            End If
            '>>> 22.01.2007 контроль строків подання кредитної заявки
            If Not IsDBNull(Drow.Item(_valueDAYS_BEFORE_DATE_CHECK)) Then

                ' The later checks overwrite blue. A days-before value from 0 up to intWarnDays
                ' inclusive, with D_Pred_Bank empty, gives green; with intWarnDays 5, a value of 5
                ' is green and 6 stays blue.
                If Drow.Item(_valueDAYS_BEFORE_DATE_CHECK) >= 0 _
                  And Drow.Item(_valueDAYS_BEFORE_DATE_CHECK) <= FrmReportViewer.intWarnDays _
                  And IsDBNull(Drow.Item(_valueD_Pred_Bank)) Then
                    If PosRow <> rowNum Then
                        foreBrush = System.Drawing.Brushes.Green
                    Else
                        foreBrush = System.Drawing.Brushes.LightGreen
                    End If
                End If
            End If

            If Not IsDBNull(Drow.Item(_valueDAYS_AFTER_DATE_CHECK)) Then

                ' A positive days-after value wins over both earlier colours: red when D_Pred_Bank
                ' is empty, brown when it is filled.
                If Drow.Item(_valueDAYS_AFTER_DATE_CHECK) > 0 Then
                    If IsDBNull(Drow.Item(_valueD_Pred_Bank)) Then
                        If PosRow <> rowNum Then
                            foreBrush = System.Drawing.Brushes.Red
                        Else
                            foreBrush = System.Drawing.Brushes.Tomato
                        End If
                    Else
                        If PosRow <> rowNum Then
                            foreBrush = System.Drawing.Brushes.Brown
                        Else
                            foreBrush = System.Drawing.Brushes.Bisque
                        End If

                    End If
                End If
            End If
        End If

        ' Reached on every path, so when the switch is off the cell draws with the brush the grid
        ' supplied.
        MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
    End Sub

End Class
End Namespace
