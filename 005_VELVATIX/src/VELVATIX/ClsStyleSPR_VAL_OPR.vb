' Colours the text of a DataGrid text column per row for the grid whose switch and current row are
' read from FrmSPR_VAL_OPR. StyleSPR_VAL_OPR has to be called first with three column names. Paint
' uses those names to look up the row being drawn and picks a blue, green, red or brown family
' brush, with later checks overriding earlier ones. It then delegates the drawing to the base
' column.
Imports System.Data
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Namespace VELVATIX
''' <summary>
''' The class keeps no per-row state; each Paint call works from the row index and the form's
''' current values.
''' </summary>
Public Class ClsStyleSPR_VAL_OPR
    Inherits System.Windows.Forms.DataGridTextBoxColumn
    '////////////////////////////////////////////////////////////////////////////////////////
    '////                                                                                ////
    '////  СТИЛЬ "Довідник обслуг. валют за умовами зовнішньоекон. угод" для проведення   ////
    '////                             перевірки обов'язковості                           ////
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
    Public Sub StyleSPR_VAL_OPR(ByVal ValueD_Pred_Bank As String _
                             , ByVal ValueDAYS_BEFORE_DATE_CHECK As String _
                             , ByVal ValueDAYS_AFTER_DATE_CHECK As String)
        '<<< Форма "Довідник обслуг. валют за умовами зовнішньоекон. угод"

        '<<< Назва поля "D_Pred_Bank"
        _valueD_Pred_Bank = ValueD_Pred_Bank
        '>>> 22.01.2007 контроль строків подання кредитної заявки
        _valueDAYS_BEFORE_DATE_CHECK = ValueDAYS_BEFORE_DATE_CHECK

        ' The names saved here are looked up with Drow.Item on every paint, so a name missing from
        ' the bound table makes Paint fail.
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

        ' The list item at rowNum has to be a DataRowView, so binding the grid to anything other
        ' than a DataView or DataTable breaks the cast.
        Dim Drow As DataRowView = CType(source.List(rowNum), DataRowView)

        '******** Контроль заповнення полів *********
        If FrmSPR_VAL_OPR.Priz_Color = True Then
            '<<< Форма "Довідник обслуг. валют за умовами зовнішньоекон. угод"
            Dim PosRow As Integer = FrmSPR_VAL_OPR.FGrid.CurrentRowIndex

            ' A missing D_Pred_Bank value starts the row as blue, or sky blue when it is the
            ' grid's current row.
            If IsDBNull(Drow.Item(_valueD_Pred_Bank)) Then
                If PosRow <> rowNum Then
                    foreBrush = System.Drawing.Brushes.Blue
                Else
                    foreBrush = System.Drawing.Brushes.SkyBlue
                End If
            End If
            '>>> 22.01.2007 контроль строків подання кредитної заявки
            If Not IsDBNull(Drow.Item(_valueDAYS_BEFORE_DATE_CHECK)) Then

                ' For the warning window, with intWarnDays 3 the values 0, 1, 2 and 3 turn the row
                ' green when D_Pred_Bank is also empty. A negative or larger value leaves the
                ' previous colour.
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

                ' Checked last, so for a positive value it always decides the colour. Red or
                ' tomato applies when D_Pred_Bank is empty, and brown or bisque when it is filled,
                ' so this is the only rule that colours rows with D_Pred_Bank filled.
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

        ' The possibly replaced foreBrush goes to the base Paint, which draws the cell text; all
        ' other arguments are forwarded as received.
        MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
    End Sub

End Class
End Namespace
