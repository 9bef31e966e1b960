' Saves edits to an existing record through the stored procedure U_OPLATA_VBK_UPDATE. Edit first
' requires Check() to pass, then turns control values into SQL arguments. Some arguments are
' concatenated into the command text and the rest are bound as parameters. It reads a return code
' from the procedure's first result row and maps it to a message and a control to focus. The
' shared saved IDs, gConString and gAppUserName are read here, and only a zero code sets
' Priz_Save_Ok to True.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmOPLATA_VBKD
    Inherits System.Windows.Forms.Form

#Region " Update "
    ''' <summary>
    ''' Writes the form's current values over the stored row and reports the outcome to the user. On
    ''' any failure it leaves Priz_Save_Ok as it was.
    ''' </summary>
    Private Sub Edit()

        Dim Sql_Com As SqlDataAdapter
        Dim ds As New DataSet
        Dim RC As Integer
        Dim sDirection As String = ""
        ' These flags hold quoted SQL literals such as '1', not plain digits, because they are
        ' spliced straight into the EXECUTE text.
        Dim sPrizIdent As String = "'0'"
        Dim sREGNB As String = ""
        Dim sREGNB_KOR As String = ""
        Dim sType As String = ""
        Dim sType99010 As String = ""
        Dim sPrizUseCalcForDog As String = "'0'"

        ' If Check() returns False, nothing is sent to the database.
        If Check() = False Then Exit Sub

        If RadioBtn_138I.Checked = True Then sPrizIdent = "'1'" Else sPrizIdent = "'0'"

        ' Only the first character of the trimmed combo text is sent. For example, "2 abc" gives
        ' "2", and an empty combo gives "", which becomes NULL further down.
        If cmbDIRECTION.Text.Trim.Length = 0 Then sDirection = "" Else sDirection = cmbDIRECTION.Text.Trim.Substring(0, 1)

        ' The two halves are joined only when both are non-empty. For example, "1234" and "5" give
        ' "1234/5". If either half is empty the result is "" and the procedure receives NULL. The
        ' halves are joined as typed, without trimming.
        If tbREGNB1.Text.Length > 0 And tbREGNB2.Text.Length > 0 Then
            sREGNB = tbREGNB1.Text + "/" + tbREGNB2.Text
        Else
            sREGNB = ""
        End If
        If tbREGNB_KOR1.Text.Length > 0 And tbREGNB_KOR2.Text.Length > 0 Then
            sREGNB_KOR = tbREGNB_KOR1.Text + "/" + tbREGNB_KOR2.Text
        Else
            sREGNB_KOR = ""
        End If

        ' Both type combos are cut to their first character in the same way as the direction
        ' combo.
        If cmbTYPE.Text.Trim.Length = 0 Then sType = "" Else sType = cmbTYPE.Text.Trim.Substring(0, 1)

        If cmbTYPE_99010.Text.Trim.Length = 0 Then sType99010 = "" Else sType99010 = cmbTYPE_99010.Text.Trim.Substring(0, 1)
        If chkPRIZ_USE_CALC_FOR_DOG.Checked = True Then sPrizUseCalcForDog = "'1'" Else sPrizUseCalcForDog = "'0'"

        Try
            ' The IDs, both sums, both dates and both flags are concatenated into the command text
            ' after formatting. The other values are bound by name below. @KOR becomes NULL or '*'
            ' depending on chkKOR, and an empty expected date becomes NULL. @RC is passed as a
            ' literal 0; the outcome is read from the result set instead.
            Sql_Com = New SqlDataAdapter("EXECUTE U_OPLATA_VBK_UPDATE " _
                                         & " @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString() _
                                         & ",  @PS_ID        = " & PS_ID_Saved.ToString() _
                                         & ",  @OPL_VBK_ID   = " & ID_Saved.ToString() _
                                         & ",  @NPP_VBK      = @NPP_VBK" _
                                         & ",  @DIRECTION    = @DIRECTION" _
                                         & ",  @KODOP        = @KODOP" _
                                         & ",  @VALP         = @VALP" _
                                         & ",  @SUMP         = " & FormatSumForSQL(tbSUMP.Text.Trim()) _
                                         & ", @VALK         = @VALK" _
                                         & ",  @SUMK         = " & FormatSumForSQL(tbSUMK.Text.Trim()) _
                                         & ", @KODS         = @KODS" _
                                         & ", @D_REFER      = " & FormatDateForSQL(tbD_REFER.Text.Trim()) _
                                         & ",  @PRIZ_138     = " & sPrizIdent _
                                         & " ,  @KOR          = " & IIf(chkKOR.Checked = False, "NULL", "'*'").ToString() _
                                         & ", @D_OZHID      = " & IIf(tbD_OZHID.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_OZHID.Text.Trim())) _
                                         & ",  @PRIM         = @PRIM" _
                                         & ",  @USER_ID	    = @USER_ID" _
                                         & ", @TYPE         = @TYPE" _
                                         & " ,  @TYPE_99010   = @TYPE_99010" _
                                         & " ,  @KODS_IN_BANK = @KODS_IN_BANK" _
                                         & ",  @REGNB        = @REGNB" _
                                         & ",  @REGNB_KOR    = @REGNB_KOR" _
                                         & ",  @KODOP_XML    = @KODOP_XML" _
                                         & ",  @PRIZ_USE_CALC_FOR_DOG     = " & sPrizUseCalcForDog _
                                         & " ,  @RC           = 0" _
                                         , gConString)

            ' Each optional value is sent as DBNull when its trimmed text is empty, so the
            ' procedure sees NULL rather than "". @KODOP and @VALP are sent untrimmed and are
            ' never NULL. @KODS is trimmed but is also never NULL.
            With Sql_Com.SelectCommand.Parameters
                .AddWithValue("@NPP_VBK", IIf(tbNPP.Text.Trim.Length = 0, DBNull.Value, tbNPP.Text.Trim))
                .AddWithValue("@KODOP", cmbKODOP.Text)
                .AddWithValue("@VALP", cmbVALP.Text)
                .AddWithValue("@VALK", IIf(cmbVALK.Text.Trim.Length = 0, DBNull.Value, cmbVALK.Text.Trim))
                .AddWithValue("@KODS", cmbCountry.Text.Trim())
                .AddWithValue("@USER_ID", gAppUserName.ToString())
                .AddWithValue("@KODS_IN_BANK", IIf(cmbKODS_IN_BANK.Text.Trim.Length = 0, DBNull.Value, cmbKODS_IN_BANK.Text.Trim))
                .AddWithValue("@REGNB", IIf(sREGNB.Length = 0, DBNull.Value, sREGNB))
                .AddWithValue("@REGNB_KOR", IIf(sREGNB_KOR.Length = 0, DBNull.Value, sREGNB_KOR))
                .AddWithValue("@DIRECTION", IIf(sDirection.Length = 0, DBNull.Value, sDirection))
                .AddWithValue("@PRIM", IIf(tbPRIM.Text.Trim.Length = 0, DBNull.Value, tbPRIM.Text.Trim()))
                .AddWithValue("@TYPE", IIf(sType.Length = 0, DBNull.Value, sType))
                .AddWithValue("@TYPE_99010", IIf(sType99010.Length = 0, DBNull.Value, sType99010))
                .AddWithValue("@KODOP_XML", IIf(Me.tbKODOP_XML.Text.Trim.Length = 0, DBNull.Value, tbKODOP_XML.Text.Trim()))
            End With

            ' Fill runs the EXECUTE and collects whatever result sets the procedure returns into
            ' ds.
            Sql_Com.Fill(ds)

            ' Assumes the first table has at least one row with an RC column. If that row is
            ' missing, an exception is raised here and handled by the Catch block.
            RC = CType(ds.Tables(0).Rows(0).Item("RC"), Integer)
            ' Every non-zero code shows its message, moves focus to the matching control where one
            ' exists, and exits without marking the save as done.
            Select Case RC
                Case 10
                    MsgError("Ошибка при коррекции Платежа другого банка.", Me.Text)
                    Exit Sub

                Case 15
                    MsgError("Платёж другого банка не найден. Обновите список Платежей других банков.", Me.Text)
                    Exit Sub

                Case 40
                    MsgError("Код валюты платежа отсутствует в справочнике.", Me.Text)
                    cmbVALP.Focus()
                    Exit Sub

                Case 45
                    MsgError("Код валюты цены контракта (договора) отсутствует в справочнике.", Me.Text)
                    cmbVALK.Focus()
                    Exit Sub

                Case 47
                    MsgError("Код валюты цены контракта (договора) не соответсвует коду валюты, указанному в контракте (договоре).", Me.Text)
                    cmbVALK.Focus()
                    Exit Sub

                Case 50
                    MsgError("Код вида валютной операции отсутствует в справочнике.", Me.Text)
                    cmbKODOP.Focus()
                    Exit Sub

                Case 56
                    MsgError("ПС отсутствует в БД.", Me.Text)
                    Exit Sub

                Case 58
                    MsgError("Не определён признак Идентификации платежа (по 117-И или по 138-И).", Me.Text)
                    RadioBtn_138I.Focus()
                    Exit Sub

                Case 59
                    MsgError("Код ВО не входит в перечень кодов, действующих дату платежа, или неверная идентификация платежа.", Me.Text)
                    cmbKODOP.Focus()
                    Exit Sub

                Case 60
                    MsgError("Платёж идентифицирован по 117-И, но дата платежа больше либо равна дате вступления в силу 138-И.", Me.Text)
                    tbD_REFER.Focus()
                    Exit Sub

                Case 61
                    MsgError("Не указан ожидаемый срок для платежа по ПС с признаком платежа 2,9 или 0 и кодом вида ВО 11100, 21100, 23100 или 23110.", Me.Text)
                    tbD_OZHID.Focus()
                    Exit Sub

                Case 90
                    MsgError("Код страны банка отправителя (получателя) платежа отсутствует в справочнике.", Me.Text)
                    cmbCountry.Focus()
                    Exit Sub

                Case 95
                    MsgError("Код страны банка - нерезидента отсутствует в справочнике.", Me.Text)
                    cmbKODS_IN_BANK.Focus()
                    Exit Sub

                Case 100
                    MsgError("Ошибка при регистрации события.", Me.Text)
                    Exit Sub

                ' This is the only branch that reports success and sets Priz_Save_Ok, which
                ' signals that the changes were stored.
                Case 0
                    MsgBox("Изменения внесены в базу данных.", vbOKOnly + vbInformation, Me.Text)
                    Priz_Save_Ok = True

                ' A code not listed above is shown with its numeric value so it can be traced, and
                ' it is treated as a failure.
                Case Else
                    MsgError("Необработанный код возврата процедуры U_OPLATA_VBK_UPDATE: " & RC.ToString, "Сообщение для программиста")
                    Exit Sub

            End Select

        Catch ex As Exception
            ' Any exception, whether from the connection, the procedure or reading RC, ends in
            ' this message and leaves Priz_Save_Ok unchanged.
            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_VBK_UPDATE: " & (Chr(13) & Chr(10)) & ex.Message.ToString(), Me.Text)
            Exit Sub

        Finally
            ' Finally also runs after the Exit Sub calls above, so the shared connection is closed
            ' on every path out of the Try.
            gConString.Close()
        End Try

    End Sub
#End Region
End Class
End Namespace
