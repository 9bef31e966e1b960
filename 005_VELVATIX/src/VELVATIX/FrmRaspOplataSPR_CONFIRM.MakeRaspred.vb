Imports System.Data.SqlClient
Imports Microsoft.SqlServer.Server
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine

Namespace VELVATIX
Partial Public Class FrmRaspOplataSPR_CONFIRM
    Inherits System.Windows.Forms.Form

#Region "Private vars"

#Region "Выполнение процедур"

#End Region

#End Region

#Region "Приватные процедуры"

    ''' <summary>
    ''' выполнение распределения
    ''' </summary>
    ''' <param name="pPD_ID">код ПД</param>
    ''' <param name="pSUMK">сумма по ПД (в валюте Платежа)</param>
    ''' <remarks></remarks>
    Private Sub MakeRaspred( _
                                ByVal pPD_ID As String _
                                , ByVal pSUMK As String _
                                , ByVal pAUTO As Boolean _
                                )

        Dim sqlCmd As SqlDataAdapter


        Dim dsResultPD As New DataSet

        Try


            ' Only the payment keys are built into the command text, from Integer fields. The
            ' document code, sum and user go as parameters. @RC is passed as a literal 0, so the
            ' result code is read from the returned result set, not from an output parameter.
            sqlCmd = New SqlDataAdapter( _
                                      "EXECUTE U_OPLATA_SPR_CONFIRM_RASPRED " _
                                    + " @RESIDENT_ID   = " + RESIDENT_ID_Saved.ToString _
                                    + ", @OPL_ID        = " + OPL_ID_Saved.ToString _
                                    + ", @PD_ID         = @PD_ID" _
                                    + ", @SUMK          = @SUMK" _
                                    + ", @USER_ID	   = @USER_ID" _
                                    + ", @RC            = 0" _
                                        , gConString _
                                        )
            ' The code is trimmed before binding. A String value makes the parameter a
            ' string-typed one.
            sqlCmd.SelectCommand.Parameters.Add(New SqlParameter("@PD_ID", pPD_ID.Trim()))
            ' The sum is bound after passing through FormatSumForSQL. The raw trimmed text is what
            ' is added to the total on success.
            sqlCmd.SelectCommand.Parameters.Add(New SqlParameter("@SUMK", FormatSumForSQL(pSUMK.Trim())))
            sqlCmd.SelectCommand.Parameters.Add(New SqlParameter("@USER_ID", gAppUserName.ToString))


            dsResultPD.Clear()
            sqlCmd.Fill(dsResultPD)


            ' The code is taken from column RC of the first row of the first table. If the
            ' procedure returns no rows, no table or a non-numeric RC, this line throws, and the
            ' Catch block reports it; in auto mode it counts as a failed document.
            Dim rc As Integer = dsResultPD.Tables(0).Rows(0).Item("RC")

            ' In auto mode, payment-level codes (10, 11, 50) set blnStopAction and show a message.
            ' Document-level codes only add to intCountPDFinishedBAD, without a message, so a
            ' batch run can go on to the next document. In manual mode every code shows its own
            ' message.
            Select Case rc

                ' Payment-level problem: in auto mode the whole run is marked to stop, since every
                ' remaining document would hit the same payment.
                Case 10 'Платёж не найден (код отличен от кода последнего найденного Платежа)
                    If (pAUTO = True) Then
                        blnStopAction = True
                        MsgError("Распределение прервано." _
                        + Chr(013) + Chr(010) + "Платёж не найден." _
                        + Chr(013) + Chr(010) + "Обновите списочную форму Платежей." _
                        , Me.Text)
                    Else
                        MsgError("Платёж не найден." _
                        + Chr(013) + Chr(010) + "Обновите списочную форму Платежей." _
                        , Me.Text)
                    End If
                Case 11      'Не определён Договор (контракт), на который ссылается Платёж
                    If (pAUTO = True) Then
                        blnStopAction = True
                        MsgError("Распределение прервано." _
                        + Chr(013) + Chr(010) + "Не определён Договор (контракт), на который ссылается Платёж." _
                        + Chr(013) + Chr(010) + "Обновите списочную форму Платежей." _
                        , Me.Text)
                    Else
                        MsgError("Не определён Договор (контракт), на который ссылается Платёж." _
                        + Chr(013) + Chr(010) + "Обновите списочную форму Платежей." _
                        , Me.Text)
                    End If
                ' Document-level problem: in auto mode it is only counted as a failure, so one bad
                ' document does not interrupt the run.
                Case 20 'ПД не найден (код отличен от кода последнего найденного ПД)
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("ПД не найден.", Me.Text)

                    End If
                Case 21 'ПД имеет признак "Не учитывать в расчёте сальдо, оборотов и не показывать в ВБК"
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("ПД имеет признак ''Не учитывать в расчёте сальдо, оборотов и не показывать в ВБК'': распределение невозможно.", Me.Text)

                    End If
                Case 22      'не определён Договор (контракт), на который ссылается ПД
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("Не определён Договор (контракт), на который ссылается ПД.", Me.Text)

                    End If

                Case 30 ' недопустимая сумма распределения (<=0)
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("Недопустимая Сумма распределения (<=0).", Me.Text)

                    End If
                Case 31 ' сумма распределения > остатка на Платеже
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("Сумма распределения превышает остаток на Платеже.", Me.Text)

                    End If
                Case 32 ' сумма распределения > остатка на ПД
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("Сумма распределения превышает остаток на ПД.", Me.Text)

                    End If
                Case 40 'Код валюты цены контракта ПД отличен от Кода валюты цены контракта Платежа
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("Код валюты цены контракта ПД отличен от Кода валюты цены контракта Платежа.", Me.Text)

                    End If
                Case 41 'Договор (контракт) ПД отличен от Договора (контракта) Платежа
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("Договор (контракт) ПД отличен от Договора (контракта) Платежа.", Me.Text)

                    End If

                ' The message also states that a distribution of this Payment onto this document
                ' already exists in the database.
                Case 45 'Код валюты распределения отличен от Кода валюты цены контракта Платежа
                    '(В базе данных уже имеется распределение данного Платежа на данный ПД)
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError( _
                        "Код валюты распределения отличен от Кода валюты цены контракта Платежа." _
                        + Chr(013) + Chr(010) + "(В базе данных уже имеется распределение данного Платежа на данный ПД)" _
                        , Me.Text)

                    End If
                ' Like 10 and 11, this stops an auto run, because the mismatch lies on the Payment
                ' side and will repeat for every document.
                Case 50 '50	Направление и код вида Платёжа не соотвествуют коду вида документа и детализации кода платежа ПД
                    If (pAUTO = True) Then
                        blnStopAction = True
                        MsgError("Распределение прервано." _
                        + Chr(013) + Chr(010) + "По направлению, коду вида валютной операции и детализации кода данный Платёж не может быть распределён на ПД." _
                        + " Обновите списочную форму Платежей." _
                        , Me.Text)
                    Else
                        MsgError("По направлению, коду вида валютной операции и детализации кода данный Платёж не может быть распределён на ПД." _
                        + " Обновите списочную форму Платежей." _
                        , Me.Text)
                    End If
                Case 51 '51	Код вида документа и детализации кода платежа ПД не соотвествуют направлению и коду вида Платёжа
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("По коду вида документа и детализации кода данный ПД не может быть распределён на Платёж.", Me.Text)

                    End If
                Case 52    'Направление, код валютной операции и детализации кода Платёжа
                    'не соответствуют коду вида документа и детализации кода ПД
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("Направление, код валютной операции и детализации кода Платёжа не соответствуют коду вида документа и детализации кода ПД. Распределение невозможно.", Me.Text)

                    End If

                Case 60 ' ошибка (возможно, также нарушен баланс)
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("Ошибка при распределении.", Me.Text)

                    End If

                Case 70 ' нарушение баланса при распределении Платежа
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("Распределение не может быть выполнено - нарушение баланса по Платежу.", Me.Text)

                    End If

                Case 75 ' нарушение баланса при распределении ПД
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("Распределение не может быть выполнено - нарушение баланса по ПД.", Me.Text)

                    End If

                Case 100 ' ошибка при регистрации события
                    If (pAUTO = True) Then
                        intCountPDFinishedBAD = intCountPDFinishedBAD + 1
                    Else

                        MsgError("Ошибка при регистрации события.", Me.Text)

                    End If

                Case 0 ' ошибки НЕТ: "нормальный" РЕЗУЛЬТАТ
                    If (pAUTO = True) Then
                        intCountPDFinishedOK = intCountPDFinishedOK + 1

                        ' Only successful distributions add to the total. The text is converted
                        ' through Double using the current culture, then stored in the Decimal
                        ' field. For example, "100.25" then "200.50" gives 300.75.
                        strSUMMA_ITOGO = strSUMMA_ITOGO + CType(pSUMK.Trim(), Double)

                        ' FillFields runs after every success in both modes. In manual mode it
                        ' runs before the confirmation box.
                        Call FillFields()
                    Else

                        Call FillFields()

                        MsgBox("Распределение выполнено успешно.", MsgBoxStyle.Information, Me.Text)
                    End If

                ' An unknown code shows a message in both modes. It changes neither counter nor
                ' blnStopAction, so an auto run carries on.
                Case Else ' необрабатываемый код возврата
                    ' The title differs from the other messages so that an unexpected code stands
                    ' out from ordinary user errors.
                    MsgError("Необработанный код возврата процедуры U_OPLATA_SPR_CONFIRM_RASPRED: " + rc.ToString(), _
                             "Сообщение для программиста")
            End Select

        Catch ex As Exception
            If pAUTO Then intCountPDFinishedBAD += 1

            ' ex.ToString includes the exception type and stack trace, not just the message.
            MsgError( _
                            "Ошибка при выполнении хранимой процедуры U_OPLATA_SPR_CONFIRM_RASPRED: " _
                            + Chr(013) + Chr(010) + ex.ToString, _
                            Me.Text)

        Finally
            ' This runs whether Fill succeeded or threw, so the shared connection is left closed
            ' after every call.
            gConString.Close()
        End Try

    End Sub

    ''' <summary>
    ''' дизейбл всех кнопок в разделе Распределение
    ''' </summary>
    ''' <remarks></remarks>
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

#End Region

#Region "Обработка входных данных"

    ''' <summary>
    ''' The same filter is applied to each of the four sum boxes on every text change. It is passed
    ''' the box itself rather than the text.
    ''' </summary>
    Private Sub TxtRasp_SUMK_Ostatok_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Ostatok.TextChanged

        Call Common.FiltrInputSum(TxtRasp_SUMK_Ostatok)

    End Sub

    Private Sub TxtRasp_SUMK_Raspred_All_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Raspred_All.TextChanged

        Call Common.FiltrInputSum(TxtRasp_SUMK_Raspred_All)

    End Sub


    Private Sub TxtRasp_SUMK_Raspred_PD_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Raspred_PD.TextChanged

        Call Common.FiltrInputSum(TxtRasp_SUMK_Raspred_PD)

    End Sub

    Private Sub TxtRasp_SUMK_Raspred_Vozvrat_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Raspred_Vozvrat.TextChanged

        Call Common.FiltrInputSum(TxtRasp_SUMK_Raspred_Vozvrat)

    End Sub

#End Region


End Class
End Namespace
