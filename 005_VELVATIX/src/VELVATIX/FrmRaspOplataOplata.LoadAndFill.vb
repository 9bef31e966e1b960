' Loads one payment and its contract into a form that distributes a return over payments, then
' shows four grids of distributed and not-yet-distributed sums and sets which controls are
' enabled. The Load handler first checks RESIDENT_ID_Saved, then calls FillFields, which reads the
' payment through a stored procedure and calls Read_DOGOVOR for the linked contract. FillFields
' also records whether distribution is possible in blnRaspPossible and stores intTYPE_Oplata. The
' grid loaders then run, and SetEnblBtns combines blnRaspPossible, the grid row counts and the
' displayed remainder to decide which buttons work. Each query method closes the shared gConString
' in its Finally block.
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmRaspOplataOplata
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ' False when the payment lacks the identification, direction or operation code.
    Private blnRaspPossible As Boolean = True

    'Grids' count of rows

    Private Sub FrmRaspOplataOplata_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Mono shows no page when the selected one goes: the first real page is selected before.
        TabControl1.SelectedTab = TabPageAuto
        ' The placeholder page is disposed only after TabPageAuto is selected, so the control
        ' still has a page to show.
        TabPageNull.Dispose() ' удаляем пустую страницу-заглушку;

        ''Если на форму зашли по F5 на форме Выписки или Платежей;
        If RESIDENT_ID_Saved <= 0 Then
            Common.MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        FillFields() ' грузим поля Платежа
        ' FillFields closes the form when the payment is not found; this guard stops the grid
        ' loads and button setup in that case.
        If Me.IsDisposed Then Exit Sub
        Load_Grid_AutoRaspr(0, 0) 'Load sums, already auto-distributed
        Load_Grid_HandRaspr(0, 0) 'Load sums, already manualy-distributed
        Load_Grid_AutoNotRaspr(0, 0) 'Load sums, not auto-distributed yet
        Load_Grid_HandNotRaspr(0, 0) 'Load sums, not manualy-distributed yet
        ' This must follow the grid loads and FillFields because it reads the grid row counts and
        ' the remainder text. The audit setup runs after it, so its choices are the ones left in
        ' place.
        SetEnblBtns() 'делаем доступными нужные кнопки;
        SetEnblBtnsForAudit()  'делаем доступными нужные кнопки, если режим Контроль/Проверка
    End Sub
    ' Read DOGOVOR:
    Private Sub Read_DOGOVOR(ByVal pDOG_ID As Integer)

        Dim ds As New DataSet
        Dim da As SqlDataAdapter
        Dim Ex As Exception

        Try
            ' The resident and contract ids are passed as SQL parameters, so the command text
            ' itself stays fixed.
            da = New SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_BY_ID  " & _
                                    "@RESIDENT_ID = @RESIDENT_ID, " & _
                                    "@DOG_ID      = @DOG_ID", gConString)
            da.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            da.SelectCommand.Parameters.AddWithValue("@DOG_ID", pDOG_ID)
            da.Fill(ds)
            ' When no contract row comes back, only a message is shown; DOG_ID_Saved and
            ' txtDOG_Info keep their earlier values.
            If ds.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Контракт, на который ссылается Платёж, не найден.", Me.Text)
                Exit Sub
            End If

            DOG_ID_Saved = ds.Tables(0).Rows(0)("DOG_ID")
            ' The label joins the contract number, its date as dd.MM.yyyy and the trimmed partner
            ' name, with two spaces before "от" and "с".
            txtDOG_Info.Text = "№ " & ds.Tables(0).Rows(0)("N_KONTR").ToString.Trim & _
                  "  от " & Format(CDate(ds.Tables(0).Rows(0)("D_KONTR")), "dd.MM.yyyy") & _
                    "  с " & ds.Tables(0).Rows(0)("NAMEP").ToString.Trim
        Catch Ex
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_BY_ID: " & vbCrLf & _
                    Ex.Message.ToString, Me.Text)
        Finally
            ' Closing here runs after success and after an error alike, so the shared connection
            ' is left closed either way.
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the payment for the saved resident and payment ids, fills the form's text boxes and
    ''' decides whether distribution is allowed.
    ''' </summary>
    Private Sub FillFields()
        Dim ds As New DataSet
        Dim da As SqlDataAdapter
        Dim Ex As Exception
        Dim strNAMEVALK As String = ""
        Dim strNAMEP As String = ""

        Try
            da = New SqlDataAdapter("EXECUTE U_OPLATA_SELECT_BY_ID  " & _
                                    "@RESIDENT_ID = @RESIDENT_ID, " & _
                                    "@OPL_ID      = @OPL_ID", gConString)
            da.SelectCommand.Parameters.AddWithValue("@RESIDENT_ID", RESIDENT_ID_Saved)
            da.SelectCommand.Parameters.AddWithValue("@OPL_ID", OPL_ID_Saved)
            da.Fill(ds)
            ' A missing payment closes the form; the Load handler sees IsDisposed and stops.
            If ds.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Платёж не найден. Обновите список Платежей", Me.Text)
                Me.Close()
                Exit Sub
            End If
            '---------------------------
            ' Read DOGOVOR:
            If Not IsDBNull(ds.Tables(0).Rows(0)("PS_ID")) AndAlso _
                   (Not IsDBNull(ds.Tables(0).Rows(0)("PS_DOG_ID")) And _
                   Not IsDBNull(ds.Tables(0).Rows(0)("PS_DOG_NPP"))) Then
                Read_DOGOVOR(ds.Tables(0).Rows(0)("PS_DOG_ID"))
            End If
            ' This runs when DOG_ID is not null. When the PS-linked contract was
            ' read just above, this call replaces DOG_ID_Saved and txtDOG_Info, so the payment's
            ' own contract wins.
            If Not IsDBNull(ds.Tables(0).Rows(0)("DOG_ID")) Then
                Read_DOGOVOR(ds.Tables(0).Rows(0)("DOG_ID"))
            End If
            '-------------------------
            If IsDBNull(ds.Tables(0).Rows(0)("D_REFER")) Then
                txtD_REFER.Text = ""
            Else
                txtD_REFER.Text = Format(CDate(ds.Tables(0).Rows(0)("D_REFER")), "dd.MM.yyyy")
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("PS_ID")) Then
                TxtN_PS.Text = ""
            Else
                TxtN_PS.Text = ds.Tables(0).Rows(0)("N_PS")
                PS_ID_Saved = ds.Tables(0).Rows(0)("PS_ID").ToString
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("DIRECTION")) Then
                txtDIRECTION.Text = ""
            Else
                txtDIRECTION.Text = Trim(ds.Tables(0).Rows(0)("DIRECTION"))
                ' A code gets a suffix here, so later checks no longer match it. For example, "1"
                ' becomes "1-зачисление" and "2", "0" or "9" get "-списание"; any other code stays
                ' bare.
                If txtDIRECTION.Text = "1" Then txtDIRECTION.Text = txtDIRECTION.Text & "-зачисление"
                If txtDIRECTION.Text = "2" Then txtDIRECTION.Text = txtDIRECTION.Text & "-списание"
                If txtDIRECTION.Text = "0" Then txtDIRECTION.Text = txtDIRECTION.Text & "-списание"
                If txtDIRECTION.Text = "9" Then txtDIRECTION.Text = txtDIRECTION.Text & "-списание"
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("KODOP")) Then
                txtKODOP.Text = ""
            Else
                txtKODOP.Text = Trim(ds.Tables(0).Rows(0)("KODOP"))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("VALP")) Then
                TxtVALP.Text = ""
            Else
                TxtVALP.Text = Trim(ds.Tables(0).Rows(0)("VALP"))
                ' чтение наименование валюты
                If VK.ReadValutaName(TxtVALP.Text.Trim, strNAMEP, strNAMEVALK) = 0 Then
                    TxtNameVALP.Text = strNAMEP
                Else
                    MsgBox(strNAMEVALK)
                End If
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("SUMP")) Then
                TxtSUMP.Text = ""
            Else
                TxtSUMP.Text = Trim(ds.Tables(0).Rows(0)("SUMP"))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("VALK")) Then
                TxtVALK.Text = ""
            Else
                TxtVALK.Text = Trim(ds.Tables(0).Rows(0)("VALK"))
                ' чтение наименование валюты
                If VK.ReadValutaName(TxtVALK.Text.Trim, strNAMEP, strNAMEVALK) = 0 Then
                    TxtNameVALK.Text = strNAMEP
                Else
                    MsgBox(strNAMEVALK)
                End If
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("SUMK")) Then
                TxtSUMK.Text = ""
            Else
                TxtSUMK.Text = Trim(ds.Tables(0).Rows(0)("SUMK"))
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("SUMK_RASP_ALL")) Then
                TxtRasp_SUMK_Raspred_All.Text = ""
            Else
                TxtRasp_SUMK_Raspred_All.Text = Trim(ds.Tables(0).Rows(0)("SUMK_RASP_ALL"))
                Common.FormatInputSum(TxtRasp_SUMK_Raspred_All)
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("SUMK_OSTATOK")) Then
                TxtRasp_SUMK_Ostatok.Text = ""
                TxtRasp_SUMK_Ostatok.BackColor = SystemColors.Control
            Else
                TxtRasp_SUMK_Ostatok.Text = Trim(ds.Tables(0).Rows(0)("SUMK_OSTATOK"))
                ' The remainder colours the box: 0 gives green and any other value, such as 150,
                ' gives yellow. A null remainder gives the plain control colour.
                If ds.Tables(0).Rows(0)("SUMK_OSTATOK") = 0 Then
                    TxtRasp_SUMK_Ostatok.BackColor = Color.LightGreen
                Else
                    TxtRasp_SUMK_Ostatok.BackColor = Color.Yellow
                End If

                Common.FormatInputSum(TxtRasp_SUMK_Ostatok)
            End If

            Dim DIRECTION As String = ""
            Dim KodOp As String = ""

            Dim [TYPE] As String = ""
            Dim PRIZ_138 As String = ""

            ' Each missing field among PRIZ_138, DIRECTION and KODOP shows its own message, so up
            ' to three can appear. Clearing blnRaspPossible stops SetEnblBtns from enabling the
            ' distribution controls again later.
            If IsDBNull(ds.Tables(0).Rows(0)("PRIZ_138")) Then
                PRIZ_138 = ""
                Common.MsgError("В Платёже не указана идентификация (по 117-И или по 138-И). Распределение невозможно.", Me.Text)
                btnAutoRasp.Enabled = False
                btnHandRasp.Enabled = False
                TxtSumRasp.Enabled = False
                blnRaspPossible = False
            Else
                PRIZ_138 = ds.Tables(0).Rows(0)("PRIZ_138")
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("DIRECTION")) Then
                DIRECTION = ""
                Common.MsgError("В Платёже не указано направление. Распределение невозможно.", Me.Text)
                btnAutoRasp.Enabled = False
                btnHandRasp.Enabled = False
                TxtSumRasp.Enabled = False
                blnRaspPossible = False
            Else
                DIRECTION = ds.Tables(0).Rows(0)("DIRECTION")
            End If
            If IsDBNull(ds.Tables(0).Rows(0)("KODOP")) Then
                KodOp = ""
                Common.MsgError("В Платёже не указан код валютной операции. Распределение невозможно.", Me.Text)
                btnAutoRasp.Enabled = False
                btnHandRasp.Enabled = False
                TxtSumRasp.Enabled = False
                blnRaspPossible = False
            Else
                KodOp = ds.Tables(0).Rows(0)("KODOP")
            End If

            ' A null TYPE becomes an empty string and, unlike the three fields above, does not
            ' block distribution.
            If IsDBNull(ds.Tables(0).Rows(0)("TYPE")) Then
                [TYPE] = ""
            Else
                [TYPE] = ds.Tables(0).Rows(0)("TYPE")
            End If

            ' The title is rebuilt on every call. Values 1 to 4 add an export or import suffix for
            ' goods or services, and any other value leaves the base title.
            intTYPE_Oplata = VK.CheckOplataForRaspredToOPLATA(KodOp, DIRECTION, [TYPE], PRIZ_138)
            Me.Text = "Распределение Возврата на Платежи"
            Select Case intTYPE_Oplata
                Case 1
                    Me.Text = Me.Text & " (Экспорт товаров)"
                Case 2
                    Me.Text = Me.Text & " (Импорт товаров)"
                Case 3
                    Me.Text = Me.Text & " (Экспорт услуг)"
                Case 4
                    Me.Text = Me.Text & " (Импорт услуг)"
            End Select

        Catch Ex
            ' A failure at any step shows the error. Fields filled before the failure keep their
            ' new values, and the later ones keep whatever they held before.
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_SELECT_BY_ID: " & vbCrLf & _
                            Ex.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Enables the distribute controls and the cancel controls separately from the current grid row
    ''' counts and the displayed remainder.
    ''' </summary>
    Private Sub SetEnblBtns()

        ' OrElse makes CDbl run only on a non-empty remainder. For example, a remainder of "0" or
        ' an empty grid disables all five controls, while rows with a remainder of 100 enable
        ' selection and leave the distribute controls to follow blnRaspPossible.
        If GridsNotRaspRowCount <= 0 OrElse TxtRasp_SUMK_Ostatok.Text.Trim = "" OrElse CDbl(TxtRasp_SUMK_Ostatok.Text.Trim) <= 0 Then
            btnSelectNotRasp.Enabled = False
            btnUnSelectNotRasp.Enabled = False
            btnAutoRasp.Enabled = False
            btnHandRasp.Enabled = False
            TxtSumRasp.Enabled = False
        Else
            btnSelectNotRasp.Enabled = True
            btnUnSelectNotRasp.Enabled = True
            btnAutoRasp.Enabled = blnRaspPossible
            btnHandRasp.Enabled = blnRaspPossible
            TxtSumRasp.Enabled = blnRaspPossible
        End If

        ' Cancelling depends only on whether distributed rows exist, not on blnRaspPossible, so
        ' cancelling stays possible even when a payment lacks the fields needed for distribution.
        If GridsRaspRowCount <= 0 Then
            btnSelectRasp.Enabled = False
            btnUnSelectRasp.Enabled = False
            btnAutoCancel.Enabled = False
            btnHandCancel.Enabled = False
            TxtSumCancelRasp.Enabled = False
        Else
            btnSelectRasp.Enabled = True
            btnUnSelectRasp.Enabled = True
            btnAutoCancel.Enabled = True
            btnHandCancel.Enabled = True
            TxtSumCancelRasp.Enabled = True
        End If

    End Sub

End Class

End Namespace
