' Distributes one payment amount onto the confirming document whose id is held in the form's
' shared PD_ID_Saved, by calling the stored procedure U_OPLATA_SPR_CONFIRM_RASPRED and acting on
' the return code it gives back. In batch mode (pAUTO True), the result updates the form's success
' and failure counters, the running total and the blnStopAction flag, and a message appears only
' for document-level failures. In manual mode, every return code shows the user a message. The
' file also has a helper that disables the action buttons and sum boxes, and two handlers that
' pass the sum text boxes through FiltrInputSum on every edit.
Imports System.Data.SqlClient
Imports VELVATIX.Common


Namespace VELVATIX
Partial Public Class FrmRaspSPR_CONFIRMOplata
    Inherits System.Windows.Forms.Form


#Region "        Создание распределения"
    ''' <summary>
    ''' Before this is called, the shared RESIDENT_ID_Saved and PD_ID_Saved must already be set,
    ''' because they are read here and never passed in. pOPL_ID and pSUMK are trimmed before use.
    ''' pAUTO chooses between batch bookkeeping and per-call messages.
    ''' </summary>
    Private Sub MakeRaspred(ByVal pOPL_ID As String, ByVal pSUMK As String, ByVal pAUTO As Boolean)

        Dim ds As New DataSet
        Dim adpt As SqlDataAdapter

        Try

            ' @RC is passed as a literal 0. The outcome is read from column RC of the first row of
            ' the first result table. So the procedure must return its code as a result set, or
            ' the read further down fails.
            adpt = New SqlDataAdapter _
                 ("EXECUTE U_OPLATA_SPR_CONFIRM_RASPRED " & _
                    " @RESIDENT_ID   = @RESIDENT_ID" & _
                  ", @OPL_ID        = @OPL_ID" & _
                  ", @PD_ID         = @PD_ID" & _
                  ", @SUMK          = @SUMK" & _
                  ", @USER_ID       = @USER_ID" & _
                  ", @RC            = 0" _
                  , [GLOBAL].gConString)
            adpt.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", FrmRaspSPR_CONFIRMOplata.RESIDENT_ID_Saved)
            adpt.SelectCommand.Parameters.AddWithValue("@OPL_ID", pOPL_ID.Trim)
            adpt.SelectCommand.Parameters.AddWithValue("@PD_ID", FrmRaspSPR_CONFIRMOplata.PD_ID_Saved)
            ' The amount sent to SQL Server goes through FormatSumForSQL. The batch total further
            ' down instead converts the raw text with CDbl under the current culture.
            adpt.SelectCommand.Parameters.AddWithValue("@SUMK", Common.FormatSumForSQL(pSUMK.Trim))
            adpt.SelectCommand.Parameters.AddWithValue("@USER_ID", [GLOBAL].gAppUserName.ToString)

            ds.Clear()
            ' If the procedure returns no table or no rows, the Rows(0) lookup below throws. The
            ' Catch block then handles it, and in batch mode it counts as a failed payment.
            adpt.Fill(ds)

            Select Case CInt(ds.Tables(0).Rows(0).Item("RC"))

                Case 0          ' Успешно выполнено
                    ' On success, FillFields runs in both modes. Only manual mode confirms with a
                    ' message, so a batch stays silent for successful payments.
                    If pAUTO Then
                        intCountPFinishedOK = intCountPFinishedOK + 1
                        ' Despite its prefix, strSUMMA_ITOGO is added to as a number. For example,
                        ' if it holds 150 and pSUMK is " 100 ", it becomes 250.
                        strSUMMA_ITOGO = strSUMMA_ITOGO + CDbl(pSUMK.Trim)
                        FillFields()
                    Else
                        FillFields()
                        MsgBox("Распределение выполнено успешно.", _
                                MsgBoxStyle.Information, Me.Text)
                    End If

                ' Payment-level codes (10, 11, 30, 31, 32, 40, 41, 45, 50, 52, 60, 70, 75, 100)
                ' only raise the failure counter in batch mode, with no message, so the batch can
                ' go on to the next payment.
                Case 10
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Платёж не найден.", Me.Text)
                    End If

                Case 11
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Не определён Договор (контракт), на который ссылается Платёж.", Me.Text)
                    End If

                ' Codes 20, 21, 22 and 51 concern the document, which comes from the shared
                ' PD_ID_Saved and is the same for every payment in a batch. In batch mode they
                ' therefore set blnStopAction and show a message marked as an interruption,
                ' instead of counting a failure.
                Case 20
                    If pAUTO Then
                        blnStopAction = True
                        Common.MsgError("Распределение прервано." & vbCrLf & _
                                        "ПД не найден. Обновите списочную форму.", Me.Text)
                    Else
                        Common.MsgError("ПД не найден. Обновите списочную форму.", Me.Text)
                    End If

                Case 21
                    If pAUTO Then
                        blnStopAction = True
                        Common.MsgError("Распределение прервано." & vbCrLf & _
                                        "ПД имеет признак ''Не учитывать в расчёте сальдо, оборотов и не показывать в ВБК'': " & _
                                        "распределение невозможно.", Me.Text)
                    Else
                        Common.MsgError("ПД имеет признак ''Не учитывать в расчёте сальдо, оборотов и не показывать в ВБК'': " & _
                                            "распределение невозможно.", Me.Text)
                    End If

                Case 22
                    If pAUTO Then
                        blnStopAction = True
                        Common.MsgError("Распределение прервано." & vbCrLf & _
                                        "Не определён Договор (контракт), на который ссылается ПД." & vbCrLf & _
                                        "Обновите списочную форму.", Me.Text)
                    Else
                        Common.MsgError("Не определён Договор (контракт), на который ссылается ПД." & vbCrLf & _
                                        "Обновите списочную форму.", Me.Text)
                    End If


                Case 30
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Недопустимая Сумма распределения (<=0).", Me.Text)
                    End If

                Case 31
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Сумма распределения превышает остаток на Платеже.", Me.Text)
                    End If

                Case 32
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Сумма распределения превышает остаток на ПД.", Me.Text)
                    End If

                Case 40
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Код валюты цены контракта ПД отличен от Кода валюты цены контракта Платежа.", Me.Text)
                    End If

                Case 41
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Договор (контракт) ПД отличен от Договора (контракта) Платежа.", Me.Text)
                    End If

                Case 45
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Код валюты распределения отличен от Кода валюты цены контракта Платежа." & vbCrLf & _
                                        "(В базе данных уже имеется распределение данного Платежа на данный ПД)", Me.Text)
                    End If

                Case 50
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("По направлению, коду вида валютной операции и детализации кода " & _
                                        "данный Платёж не может быть распределён на ПД.", Me.Text)
                    End If

                Case 51
                    If pAUTO Then
                        blnStopAction = True
                        Common.MsgError("Распределение прервано." & vbCrLf & _
                                        "По коду вида документа и детализации кода данный ПД не может быть распределён на Платёж. " & _
                                        "Обновите списочную форму Справок о подтверждающих документах", Me.Text)
                    Else
                        Common.MsgError("По коду вида документа и детализации кода данный ПД не может быть распределён на Платёж. " & _
                                        "Обновите списочную форму Справок о подтверждающих документах", Me.Text)
                    End If

                Case 52
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Направление, код валютной операции и детализации кода Платёжа " & _
                                        "не соответствуют коду вида документа и детализации кода ПД. " & _
                                        "Распределение невозможно.", Me.Text)
                    End If

                Case 60
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Ошибка при распределении.", Me.Text)
                    End If


                Case 70
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Распределение не может быть выполнено - нарушение баланса по Платежу.", Me.Text)
                    End If

                Case 75
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Распределение не может быть выполнено - нарушение баланса по ПД.", Me.Text)
                    End If

                Case 100
                    If pAUTO Then
                        intCountPFinishedBAD = intCountPFinishedBAD + 1
                    Else
                        Common.MsgError("Ошибка при регистрации события.", Me.Text)
                    End If

                ' An unlisted code shows a programmer-facing message in both modes and changes no
                ' counter. So in batch mode such a payment is counted neither as a success nor as
                ' a failure.
                Case Else
                    Common.MsgError("Необработанный код возврата процедуры U_OPLATA_SPR_CONFIRM_RASPRED: " & CInt(ds.Tables(0).Rows(0).Item("RC")).ToString, _
                                    "Сообщение для программиста")
            End Select

        Catch ех As Exception
            ' In batch mode an exception is counted as a failed payment; it does not stop the
            ' batch, so a message appears for each failing payment.
            If pAUTO Then intCountPFinishedBAD = intCountPFinishedBAD + 1
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SPR_CONFIRM_RASPRED: " & ChrW(13) & ChrW(10) & ех.ToString, Me.Text)
        Finally
            ' gConString is closed here, after both success and exception paths, so the shared
            ' connection is left closed whatever state Fill found it in.
            gConString.Close()
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Disables both selection pairs, both auto buttons, both manual buttons and both sum boxes.
    ''' Nothing here re-enables them, so whatever calls this must restore the state afterwards.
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
    ''' Every text change, including ones made by code, runs through FiltrInputSum with this box as
    ''' the target.
    ''' </summary>
    Private Sub TxtRasp_SUMK_Ostatok_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Ostatok.TextChanged
        FiltrInputSum(TxtRasp_SUMK_Ostatok)

    End Sub

    ''' <summary>
    ''' Every change to this total box likewise runs through FiltrInputSum, the same as the
    ''' remainder box above.
    ''' </summary>
    Private Sub TxtRasp_SUMK_Raspred_All_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRasp_SUMK_Raspred_All.TextChanged
        FiltrInputSum(TxtRasp_SUMK_Raspred_All)

    End Sub


End Class
End Namespace
