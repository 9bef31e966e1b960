' Shows one confirming document of the selected participant, with its linked contract, currencies
' and sums, and grids of its distributed and undistributed items. Load checks the saved
' participant id and calls FillFields, which reads the document row and, through Read_DOGOVOR, the
' linked contract. It stops if FillFields has closed the form, and otherwise loads the four grids
' and sets which controls are enabled. FillFields must run before SetEnblBtns, because the button
' rules read the remainder and document code text boxes that FillFields fills. Every query uses
' the shared gConString, which each reading method closes in its Finally.
Namespace VELVATIX
Partial Public Class FrmRaspSPR_CONFIRMOplata
    Inherits System.Windows.Forms.Form

#Region " INIT "

    ''' <summary>
    ''' A participant id of zero or less ends loading with an error before any query runs.
    ''' FillFields closes the form when the document row is missing, so IsDisposed is checked before
    ''' the grid loaders run. Each grid loader is given 0, 0, and the enable rules run last, once
    ''' every field is filled.
    ''' </summary>
    Private Sub FrmRaspSPR_CONFIRMOplata_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '-------------------------------------------------------------------------
        ' Mono shows no page when the selected one goes: the first real page is selected before.
        TabControl1.SelectedTab = TabPageAuto
        TabPageNull.Dispose()
        '-------------------------------------------------------------------------
        If RESIDENT_ID_Saved <= 0 Then
            Common.MsgError("Не выбран Участник ВЭД.", Me.Text)
            Me.Close()
            Exit Sub
        End If

        '-------------------------------------------------------------------------
        FillFields()
        If Me.IsDisposed Then Exit Sub

        Load_Grid_AutoRaspr(0, 0)
        Load_Grid_HandRaspr(0, 0)
        Load_Grid_AutoNotRaspr(0, 0)
        Load_Grid_HandNotRaspr(0, 0)

        SetEnblBtns()
        SetEnblBtnsForAudit()

    End Sub


    ''' <summary>
    ''' Reads one contract of the saved participant by id. On success it stores the id in
    ''' DOG_ID_Saved and shows the contract number, its date as dd.MM.yyyy and the counterparty in
    ''' txtDOG_Info, each trimmed and joined by two spaces. With no row it only shows an error, so
    ''' DOG_ID_Saved and txtDOG_Info keep their earlier values. Any exception, including a null date
    ''' that cannot be cast to Date, is shown as a message.
    ''' </summary>
    Private Sub Read_DOGOVOR(ByVal pDOG_ID As Integer)
        Dim SqlDtr As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Try

            SqlDtr = New SqlClient.SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_BY_ID " & _
                                                  " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & _
                                                  ", @DOG_ID      = " & pDOG_ID.ToString, _
                                                  gConString)
            SqlDtr.Fill(DS)
            If DS.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Контракт, на который ссылается Платёж, не найден.", Me.Text)
                Exit Sub
            Else
                Me.DOG_ID_Saved = DS.Tables(0).Rows(0)("DOG_ID")

                Me.txtDOG_Info.Text = "№ " & DS.Tables(0).Rows(0)("N_KONTR").ToString.Trim & _
                "  от " & Format(CType(DS.Tables(0).Rows(0)("D_KONTR"), Date), "dd.MM.yyyy") & _
                "  с " & DS.Tables(0).Rows(0)("NAMEP").ToString.Trim
            End If

        Catch exSQL As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_BY_ID: " & ControlChars.CrLf & exSQL.Message.ToString, Me.Text)
        Finally
            gConString.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the confirming document by participant id and document id, and copies the first row
    ''' into the text boxes, writing empty text for each null column. It also loads the linked
    ''' contract, the currency names and the distributed and remaining sums, and works out
    ''' intTYPE_PD, which sets the title suffix. Any exception in these steps, such as a missing
    ''' column, ends as one message that names the procedure.
    ''' </summary>
    Private Sub FillFields()
        Dim SqlDtr As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        '------------------------------------------
        Dim strName As String = ""
        Dim strMessage As String = ""

        Try
            SqlDtr = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_SELECT_BY_NPP " & _
                                                    " @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & _
                                                    ", @PD_ID        = " & PD_ID_Saved.ToString, _
                                                    gConString)
            SqlDtr.Fill(DS)
            If DS.Tables(0).Rows.Count <= 0 Then
                Common.MsgError("Подтверждающий документ не найден. Обновите списочную форму.", Me.Text)
                Me.Close()
                Exit Sub
            End If

            ' The passport's contract is read only when all three passport columns are non-null.
            If Not IsDBNull(DS.Tables(0).Rows(0)("PS_ID")) And _
               Not IsDBNull(DS.Tables(0).Rows(0)("PS_DOG_ID")) And _
               Not IsDBNull(DS.Tables(0).Rows(0)("PS_DOG_NPP")) Then
                Read_DOGOVOR(DS.Tables(0).Rows(0)("PS_DOG_ID"))
            End If
            ' This runs only when DOG_ID is present. Because it runs after the
            ' payment-passport read, its contract replaces DOG_ID_Saved and txtDOG_Info set there.
            If Not IsDBNull(DS.Tables(0).Rows(0)("DOG_ID")) Then
                Read_DOGOVOR(DS.Tables(0).Rows(0)("DOG_ID"))
            End If

            If IsDBNull(DS.Tables(0).Rows(0)("D_DOC")) Then
                txtD_DOC.Text = ""
            Else
                txtD_DOC.Text = Format(CType(DS.Tables(0).Rows(0)("D_DOC"), Date), "dd.MM.yyyy")
            End If

            If IsDBNull(DS.Tables(0).Rows(0)("N_PS")) Then
                TxtN_PS.Text = ""
            Else
                TxtN_PS.Text = DS.Tables(0).Rows(0)("N_PS")
                ' PS_ID_Saved changes only when the passport number is present; otherwise it keeps
                ' its previous value.
                Me.PS_ID_Saved = DS.Tables(0).Rows(0)("PS_ID")
            End If

            If IsDBNull(DS.Tables(0).Rows(0)("KODD")) Then
                txtKODD.Text = ""
            Else
                txtKODD.Text = DS.Tables(0).Rows(0)("KODD")
            End If

            If IsDBNull(DS.Tables(0).Rows(0)("N_GTD")) Then
                txtN_GTD.Text = ""
            Else
                txtN_GTD.Text = DS.Tables(0).Rows(0)("N_GTD")
            End If

            If IsDBNull(DS.Tables(0).Rows(0)("VALP")) Then
                TxtVALP.Text = ""
            Else
                TxtVALP.Text = Trim(DS.Tables(0).Rows(0)("VALP"))
                'текст ошибки, является ли просто пустотой(0). или ошибкой(1). Если пусто. то всё нормально.
                If VK.ReadValutaName(TxtVALP.Text.Trim, strName, strMessage) = 0 Then
                    'все нормально
                    TxtNameVALP.Text = strName
                Else
                    ' A non-zero result from the currency lookup shows its message and leaves the
                    ' currency name box unchanged.
                    MsgBox(strMessage)
                End If
            End If

            If IsDBNull(DS.Tables(0).Rows(0)("SUMP")) Then
                TxtSUMP.Text = ""
            Else
                TxtSUMP.Text = Trim(DS.Tables(0).Rows(0)("SUMP"))
            End If

            '---------------------------------------------------------
            If IsDBNull(DS.Tables(0).Rows(0)("VALK")) Then
                TxtVALK.Text = ""
            Else
                TxtVALK.Text = Trim(DS.Tables(0).Rows(0)("VALK"))
                'текст ошибки, является ли просто пустотой(0). или ошибкой(1). Если пусто. то всё нормально.
                If VK.ReadValutaName(TxtVALK.Text.Trim, strName, strMessage) = 0 Then
                    'все нормально
                    TxtNameVALK.Text = strName
                Else
                    MsgBox(strMessage)
                End If
            End If

            If IsDBNull(DS.Tables(0).Rows(0)("SUMK")) Then
                TxtSUMK.Text = ""
            Else
                TxtSUMK.Text = Trim(DS.Tables(0).Rows(0)("SUMK"))
            End If

            If IsDBNull(DS.Tables(0).Rows(0)("SUMK_RASP")) Then
                TxtRasp_SUMK_Raspred_All.Text = ""
            Else
                TxtRasp_SUMK_Raspred_All.Text = Trim(DS.Tables(0).Rows(0)("SUMK_RASP"))
                Common.FormatInputSum(TxtRasp_SUMK_Raspred_All)
            End If

            If IsDBNull(DS.Tables(0).Rows(0)("SUMK_OSTATOK")) Then
                TxtRasp_SUMK_Ostatok.Text = ""
                TxtRasp_SUMK_Ostatok.BackColor = SystemColors.Control
            Else
                TxtRasp_SUMK_Ostatok.Text = Trim(DS.Tables(0).Rows(0)("SUMK_OSTATOK"))
                ' The colour is chosen from the raw column value before FormatInputSum reformats
                ' the text. A value of 0 gives light green, and any other value, negative
                ' included, gives yellow. A null remainder gives empty text and the default
                ' colour, which SetEnblBtns reads as nothing to distribute.
                If DS.Tables(0).Rows(0)("SUMK_OSTATOK") = 0 Then
                    TxtRasp_SUMK_Ostatok.BackColor = Color.LightGreen
                Else
                    TxtRasp_SUMK_Ostatok.BackColor = Color.Yellow
                End If
                Common.FormatInputSum(TxtRasp_SUMK_Ostatok)
            End If

            '=========================== get values for detect Type of PD ===============
            Dim strKODD As String = ""
            Dim strDirection As String = ""
            Dim strPR_NOT_CALC As String = ""


            ' SetEnblBtns, which Load runs afterwards, would re-enable these controls, but it
            ' finds txtKODD empty and keeps them off.
            If IsDBNull(DS.Tables(0).Rows(0)("KODD")) Then
                strKODD = ""
                Common.MsgError("В ПД не указан код вида документа. Распределение невозможно.", Me.Text)
                btnAutoRasp.Enabled = False
                btnHandRasp.Enabled = False
                TxtSumRasp.Enabled = False
            Else
                strKODD = DS.Tables(0).Rows(0)("KODD")
            End If

            If IsDBNull(DS.Tables(0).Rows(0)("DIRECTION")) Then
                strDirection = ""
            Else
                strDirection = DS.Tables(0).Rows(0)("DIRECTION")
            End If

            If IsDBNull(DS.Tables(0).Rows(0)("PR_NOT_CALC")) Then
                strPR_NOT_CALC = ""
            Else
                strPR_NOT_CALC = DS.Tables(0).Rows(0)("PR_NOT_CALC")
            End If

            ' The code, direction and flag are passed as strings, empty when null. A returned type
            ' outside 1 to 4 leaves only the base title.
            intTYPE_PD = VK.CheckSPR_CONFIRMForRaspredToOplata(strKODD, strDirection, strPR_NOT_CALC)


            Me.Text = "Распределение ПД на Платежи"
            Select Case intTYPE_PD
                Case 1
                    Me.Text = Me.Text & " (Экспорт товаров)"
                Case 2
                    Me.Text = Me.Text & " (Импорт товаров)"
                Case 3
                    Me.Text = Me.Text & " (Экспорт услуг)"
                Case 4
                    Me.Text = Me.Text & " (Импорт услуг)"
            End Select


        Catch exSQL As Exception
            Common.MsgError("Ошибка при выполнении хранимой процедуры U_SPR_CONFIRM_SELECT_BY_NPP: " & ControlChars.CrLf & exSQL.Message.ToString, Me.Text)
        Finally
            ' This runs even after Me.Close and Exit Sub for a missing row, so the connection is
            ' closed on every path.
            gConString.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Enables the distribute group from the undistributed rows, the remainder and the document
    ''' code, and the cancel group from the distributed rows alone.
    ''' </summary>
    Private Sub SetEnblBtns()
        ' Or and OrElse share one precedence level and are evaluated left to right, so an empty
        ' remainder box makes the left part True and OrElse skips the Double conversion of the
        ' empty text. The distribution controls are enabled only when the unassigned list has rows
        ' and the remainder is above zero; "0" or a negative remainder disables them. Without a
        ' document type code the distribution buttons stay disabled.
        If GridsNotRaspRowCount <= 0 Or Me.TxtRasp_SUMK_Ostatok.Text.Trim = "" OrElse CType(Me.TxtRasp_SUMK_Ostatok.Text.Trim, Double) <= 0 Then
            btnSelectNotRasp.Enabled = False
            btnUnSelectNotRasp.Enabled = False
            btnAutoRasp.Enabled = False
            btnHandRasp.Enabled = False
            TxtSumRasp.Enabled = False
        Else
            btnSelectNotRasp.Enabled = True
            btnUnSelectNotRasp.Enabled = True
            btnAutoRasp.Enabled = True
            btnHandRasp.Enabled = True
            TxtSumRasp.Enabled = True
        End If
        ' This check comes after the first block, so a missing code overrides a positive
        ' remainder. For example, 5 undistributed rows and a remainder of 100 still leave auto and
        ' manual distribution disabled, while the select buttons stay enabled.
        If Me.txtKODD.Text.Trim = "" Then
            btnAutoRasp.Enabled = False
            btnHandRasp.Enabled = False
            TxtSumRasp.Enabled = False
        End If


        ' The cancel group ignores the remainder. With distributed rows and a remainder of 0,
        ' cancelling stays possible while distributing is off.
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

#End Region 'SubProcedures

End Class
End Namespace
