' Colours the text of one DataGrid text column row by row, from the values in that row and from
' state held by the form that owns the grid. StyleSPR_CONFIRM must be called before the grid
' paints. It stores a form name and four column names. Each Paint call then looks up that row's
' values by those names and reads a Boolean switch and the current row index from the named form.
' It picks a text brush and hands it to the base Paint. If the switch is off, or the form name
' matches none of the three branches, the cell keeps the brush it was given.
Imports System.Data
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic

Namespace VELVATIX
''' <summary>
''' An instance holds only configuration strings and decides everything per cell in Paint, so one
''' instance serves every row of its column.
''' </summary>
Public Class ClsStyleSPR_CONFIRM
    Inherits System.Windows.Forms.DataGridTextBoxColumn
    '////////////////////////////////////////////////////////////////////////////////////////
    '////                                                                                ////
    '////     СТИЛЬ "Спр. Підтв. Кред. заявки" для проведення перевірки обов'язковості   ////
    '////                                                                                ////
    '////////////////////////////////////////////////////////////////////////////////////////
    '******** Стиль для контролю обов'язковості заповнення полів *********
    '<<< Назва форми
    Dim _nameFORM As String = ""
    '<<< Значення поля "PS_ID" з датагріда
    Dim _valuePS_ID As String = ""
    '<<< Значення поля "D_Pred_Bank" з датагріда
    Dim _valueD_Pred_Bank As String = ""
    '>>> 22.01.2007 контроль строків подання кредитної заявки
    '<<< Значення поля "DAYS_BEFORE_DATE_CHECK" з датагріда
    Dim _valueDAYS_BEFORE_DATE_CHECK As String = ""
    '<<< Значення поля "DAYS_AFTER_DATE_CHECK" з датагріда
    Dim _valueDAYS_AFTER_DATE_CHECK As String = ""
    '******** Визначення - до якої форми належить стиль ********
    Public Sub StyleSPR_CONFIRM(ByVal NameFORM As String, ByVal ValuePS_ID As String _
                            , ByVal ValueD_Pred_Bank As String _
                            , ByVal ValueDAYS_BEFORE_DATE_CHECK As String _
                            , ByVal ValueDAYS_AFTER_DATE_CHECK As String)

        '<<< Форма "Спр. Підтв. Кред. заявки"

        _nameFORM = NameFORM

        ' The stored strings are used as column names in Drow.Item, not as values, so each must
        ' name a column of the bound table.
        _valuePS_ID = ValuePS_ID

        _valueD_Pred_Bank = ValueD_Pred_Bank
        '>>> 22.01.2007 контроль строків подання кредитної заявки
        _valueDAYS_BEFORE_DATE_CHECK = ValueDAYS_BEFORE_DATE_CHECK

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

        Dim PosRow As Integer
        Dim Priz_Color As Boolean

        ' The grid must be bound to a DataView or DataTable; if the list holds any other item
        ' type, CType throws InvalidCastException.
        Dim Drow As DataRowView = CType(source.List(rowNum), DataRowView)

        '******** Контроль заповнення полів для (PS_ID Is Not NULL and D_Pred_Bank Is NULL) *********
        Priz_Color = False
        PosRow = 0
        ' Both sides are trimmed and upper-cased, so " frmpd " matches this branch. If no branch
        ' matches, Priz_Color stays False and PosRow stays 0, so no recolouring happens.
        If _nameFORM.Trim.ToUpper = "FrmPD".ToUpper Then
            '<<< Форма "Підтвердження договору"
            Priz_Color = FrmPD.Priz_Color
            PosRow = FrmPD.FGrid.CurrentRowIndex

        ElseIf _nameFORM.Trim.ToUpper = "FrmSPR_CONFIRM".ToUpper Then
            '<<< Форма "Спр. Підтв. Кред. заявки"
            Priz_Color = FrmSPR_CONFIRM.Priz_Color
            PosRow = FrmSPR_CONFIRM.FGrid.CurrentRowIndex

        ElseIf _nameFORM.Trim.ToUpper = "FrmDOGOVOR_SPR_CONFIRM".ToUpper Then
            '>>> 22.10.2008 задание №7199
            '<<< Форма "Изменение договора"
            Priz_Color = FrmDOGOVOR_Contract.GridSPR_CONFIRM_Priz_Color
            ' Unlike the other two branches, the name checked here differs from the form whose
            ' members are read, and the switch and grid have their own member names.
            PosRow = FrmDOGOVOR_Contract.FGridSPR_CONFIRM.CurrentRowIndex

        End If

        ' The three checks below run in order, and a later match overwrites the brush an earlier
        ' one chose. For example, a row with a PS_ID value, no D_Pred_Bank, days-before 3 with
        ' intWarnDays 5, and days-after 2 turns blue, then green, and ends red.
        If Priz_Color = True Then

            ' Blue marks rows where the PS_ID column has a value but the D_Pred_Bank column is
            ' empty.
            If Not IsDBNull(Drow.Item(_valuePS_ID)) Then

                If IsDBNull(Drow.Item(_valueD_Pred_Bank)) Then
                    ' Rows other than the grid's current row get the darker colour and the current
                    ' row gets the lighter variant; every branch below uses the same pairing.
                    If PosRow <> rowNum Then
                        foreBrush = System.Drawing.Brushes.Blue
                    Else
                        foreBrush = System.Drawing.Brushes.SkyBlue
                    End If
                End If
            End If
            '>>> 22.01.2007 контроль строків подання кредитної заявки
            If Not IsDBNull(Drow.Item(_valueDAYS_BEFORE_DATE_CHECK)) Then

                ' The range is inclusive at both ends, so with intWarnDays 5 the values 0 to 5
                ' qualify but -1 and 6 do not. And evaluates all three operands, and the
                ' comparisons are late-bound on the Object item.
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

                ' Only a positive value counts here. Red or tomato means D_Pred_Bank is still
                ' empty, brown or bisque means it is filled, and zero or a negative value keeps
                ' the earlier choice.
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

        ' Only the text brush may have been replaced; the background brush, bounds and alignment
        ' pass through unchanged.
        MyBase.Paint(g, bounds, source, rowNum, backBrush, foreBrush, alignToRight)
    End Sub

End Class
End Namespace
