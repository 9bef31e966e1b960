' Runs one allocation through the stored procedure U_OPLATA_OPLATA_RASPRED, pairing the form's
' saved record (OPL_ID_Saved) with the record pOPL_ID, and turns the RC code the procedure returns
' into messages or batch counters. MakeRaspred has two modes. Interactive mode reports every
' outcome in a message box. Automatic mode (pAUTO) counts failures in intCountPFinishedBAD and
' successes in intCountPFinishedOK and strSUMMA_ITOGO, and a few codes set blnStopAction so the
' calling loop can stop. On success both modes call FillFields. DisAllBtns locks the allocation
' controls, and the two TextChanged handlers pass the sum boxes through FiltrInputSum.
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Public Class FrmRaspOplataOplata
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects RESIDENT_ID_Saved and OPL_ID_Saved to be set before the call. In automatic mode
    ''' pSUMK must also be text that CDbl accepts, because on success it is added to the running
    ''' total.
    ''' </summary>
    Private Sub MakeRaspred(ByVal pOPL_ID As String, ByVal pSUMK As String, ByVal pAUTO As Boolean)
        Dim dsDat As DataSet = New DataSet
        Dim daDat As SqlDataAdapter

        Try
            ' The result is not taken from an output parameter. @RC is passed as the literal 0,
            ' and the outcome is read from a column named RC in the first row of the first result
            ' set.
            daDat = New SqlDataAdapter("EXECUTE U_OPLATA_OPLATA_RASPRED " & _
                                       " @RESIDENT_ID   = @RESIDENT_ID" & _
                                       ", @OPL_ID        = @OPL_ID" & _
                                       ", @OPL_ID2       = @OPL_ID2" & _
                                       ", @SUMK          = @SUMK" & _
                                       ", @USER_ID	    = @USER_ID" & _
                                       ", @RC            = 0", _
                                       gConString)
            ' Every value is sent as a string, so AddWithValue types the parameters as text and
            ' any conversion happens on the server side.
            daDat.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved.ToString)
            daDat.SelectCommand.Parameters.AddWithValue("@OPL_ID", OPL_ID_Saved.ToString)
            daDat.SelectCommand.Parameters.AddWithValue("@OPL_ID2", pOPL_ID.Trim)
            ' The server receives the trimmed sum after FormatSumForSQL. The running total further
            ' down uses the trimmed text without that formatting.
            daDat.SelectCommand.Parameters.AddWithValue("@SUMK", FormatSumForSQL(pSUMK.Trim))
            daDat.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName.ToString)
            dsDat.Clear()
            ' Fill runs the procedure. An SQL error, or a failure to open gConString, jumps
            ' straight to the Catch block.
            daDat.Fill(dsDat)

            ' If the result set has no rows or no RC column, this line throws and the Catch block
            ' handles it. Each code pairs a fixed message with its counter effect.
            Select Case CType(dsDat.Tables(0).Rows(0).Item("RC"), Integer)
                Case 10
                    ' Only codes 10, 11 and 50 set blnStopAction in automatic mode, and their
                    ' messages get the "distribution interrupted" prefix. The other failure codes
                    ' just add one to the bad count without any message.
                    If pAUTO Then
                        blnStopAction = True
                        MsgError("Распределение прервано." & Chr(13) & Chr(10) & _
                                 "Возврат не найден. Обновите списочную форму Платежей.", Me.Text)
                    Else
                        MsgError("Возврат не найден. Обновите списочную форму Платежей.", Me.Text)
                    End If
                Case 11
                    If pAUTO Then
                        blnStopAction = True
                        MsgError("Распределение прервано." & Chr(13) & Chr(10) & _
                                 "Не определён Договор (контракт), на который ссылается Возврат." & Chr(13) & Chr(10) & _
                                 "Обновите списочную форму Платежей.", Me.Text)
                    Else
                        MsgError("Не определён Договор (контракт), на который ссылается Возврат." & Chr(13) & Chr(10) & _
                                 "Обновите списочную форму Платежей.", Me.Text)
                    End If
                Case 20
                    If pAUTO Then
                        ' For example, if a batch of five calls gets code 20 twice and code 0
                        ' three times, it ends with intCountPFinishedBAD increased by 2 and
                        ' intCountPFinishedOK increased by 3, and no message boxes appear.
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Платёж не найден.", Me.Text)
                    End If
                Case 22
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Не определён Договор (контракт), на который ссылается Платёж.", Me.Text)
                    End If
                Case 30
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Недопустимая Сумма распределения (<=0).", Me.Text)
                    End If
                Case 31
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Сумма распределения превышает остаток на Возврате.", Me.Text)
                    End If
                Case 32
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Сумма распределения превышает остаток на Платеже.", Me.Text)
                    End If
                Case 40
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Код валюты цены контракта Платежа отличен от Кода валюты цены контракта Возврата.", Me.Text)
                    End If
                Case 41
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Договор (контракт) Платежа отличен от Договор (контракт) Возврата.", Me.Text)
                    End If
                Case 45
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Код валюты распределения отличен от Кода валюты цены контракта Возврата." & Chr(13) & Chr(10) & _
                                 "(В базе данных уже имеется распределение данного Возврата на данный Платёж)", Me.Text)
                    End If
                Case 50
                    If pAUTO Then
                        blnStopAction = True
                        MsgError("Распределение прервано." & Chr(13) & Chr(10) & _
                                 "По направлению, коду вида валютной операции и детализации кода данный Возврат не может быть распределён на Платёж." & _
                                 " Обновите списочную форму Платежей.", Me.Text)
                    Else
                        MsgError("По направлению, коду вида валютной операции и детализации кода данный Возврат не может быть распределён на Платёж." & _
                                 " Обновите списочную форму Платежей.", Me.Text)
                    End If
                Case 51
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("По направлению, коду вида валютной операции и детализации кода данный Платёж не может быть распределён на Возврат.", Me.Text)
                    End If
                Case 52
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Направление, код валютной операции и детализации кода Возврата не соответствуют направлению, коду валютной операции и детализации кода Платежа. " & _
                                 "Распределение невозможно.", Me.Text)
                    End If
                Case 60
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Ошибка при распределении.", Me.Text)
                    End If
                Case 70
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Распределение не может быть выполнено - нарушение баланса по Возврату.", Me.Text)
                    End If
                Case 75
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Распределение не может быть выполнено - нарушение баланса по Платежу.", Me.Text)
                    End If
                Case 100
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        MsgError("Ошибка при регистрации события.", Me.Text)
                    End If
                ' Code 0 is the only success path. Both modes refresh the form through FillFields,
                ' but only interactive mode confirms it to the user.
                Case 0
                    If pAUTO Then
                        intCountPFinishedOK = intCountPFinishedOK + 1
                        ' The value is the numeric form of the trimmed text. For example, " 150 "
                        ' becomes 150, so a total of 1000 grows to 1150.
                        strSUMMA_ITOGO = strSUMMA_ITOGO + CDbl(pSUMK.Trim)
                        FillFields()
                    Else
                        FillFields()
                        ' The style 64 + 0 means the information icon with only an OK button.
                        MsgBox("Распределение выполнено успешно.", 64 + 0, Me.Text)
                    End If
                ' An unknown code shows a message even in automatic mode and changes neither
                ' counter. In that case the OK and BAD counts together can add up to fewer than
                ' the number of calls.
                Case Else
                    MsgError("Необработанный код возврата процедуры U_OPLATA_OPLATA_RASPRED: " & CType(dsDat.Tables(0).Rows(0).Item("RC"), Integer).ToString, _
                             "Сообщение для программиста")
            End Select

        Catch ex As Exception
            ' An exception counts as a failure in automatic mode. Unlike the RC failure codes, it
            ' still shows a message box in that mode too.
            If pAUTO Then intCountPFinishedBAD = intCountPFinishedBAD + 1
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_OPLATA_RASPRED: " & Chr(13) & Chr(10) & ex.ToString, Me.Text)
        Finally
            ' gConString is closed whatever the outcome, so the next call starts from a closed
            ' connection.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Disables all eight allocation and cancel buttons and both sum text boxes at once. Nothing in
    ''' this method turns them back on.
    ''' </summary>
    Private Sub DisAllBtns()
        btnSelectRasp.Enabled = False
        btnUnSelectRasp.Enabled = False
        btnAutoCancel.Enabled = False
        btnSelectNotRasp.Enabled = False
        btnUnSelectNotRasp.Enabled = False
        btnAutoRasp.Enabled = False
        btnHandCancel.Enabled = False
        btnHandRasp.Enabled = False
        TxtSumRasp.Enabled = False
        TxtSumCancelRasp.Enabled = False
    End Sub

    ''' <summary>
    ''' Re-runs the sum filter on the remainder box every time its text changes, including changes
    ''' made from code.
    ''' </summary>
    Private Sub TxtRasp_SUMK_Ostatok_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Ostatok.TextChanged
        'Фильтр ввода суммы
        FiltrInputSum(TxtRasp_SUMK_Ostatok)
    End Sub

    ''' <summary>
    ''' Applies the same filter to the box that shows the total allocated sum.
    ''' </summary>
    Private Sub TxtRasp_SUMK_Raspred_All_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Raspred_All.TextChanged
        'Фильтр ввода суммы
        FiltrInputSum(TxtRasp_SUMK_Raspred_All)
    End Sub

End Class
End Namespace
