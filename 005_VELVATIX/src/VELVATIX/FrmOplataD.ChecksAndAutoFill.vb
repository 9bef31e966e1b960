#Region "Imports"

Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.SqlClient

#End Region

Namespace VELVATIX
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

#Region " Functions "

    ''' <summary>
    ''' Asks U_CHECK_D_CLOSE whether the payment date in tbD_REFER fits the selected deal passport
    ''' and returns True only when the procedure's RC is 0. RC 10 shows a not-found message and RC
    ''' 100 returns False silently. Any other RC also leaves the result False with no message.
    ''' D_CLOSE is written only when the procedure returns a non-null date; otherwise the caller's
    ''' value is left as it was.
    ''' </summary>
    Private Function CHECK_D_CLOSE_PS(ByRef D_CLOSE As Date) As Boolean 'flag if we close the transaction

        Dim RC As Integer
        Dim DA As SqlClient.SqlDataAdapter
        Dim DS As New DataSet

        CHECK_D_CLOSE_PS = False

        Try

            ' The combo index is used directly as a row index into DS_PS. With no selection the
            ' index is -1, the lookup throws, and the Catch reports it, so the result stays False.
            Dim PS_ID As Integer = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID")

            DA = New SqlClient.SqlDataAdapter("EXECUTE U_CHECK_D_CLOSE " & _
                                              " @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & ", " & _
                                              " @PS_ID        = " & PS_ID.ToString & ", " & _
                                              " @D_OPER       = " & FormatDateForSQL(tbD_REFER.Text.Trim) & ", " & _
                                              " @D_CLOSE      = NULL , " & _
                                              " @RC           = 0", gConString)

            ' The procedure's results are read from the first row of the first table. An empty
            ' result throws here and is reported through the Catch.
            DA.Fill(DS)

            If Not IsDBNull(DS.Tables(0).Rows(0).Item("D_CLOSE")) Then
                D_CLOSE = CDate(DS.Tables(0).Rows(0).Item("D_CLOSE"))
            End If

            RC = CInt(DS.Tables(0).Rows(0).Item("RC"))

            Select Case RC
                Case 10
                    MsgError("Паспорт сделки не найден в базе данных.", Me.Text)
                    CHECK_D_CLOSE_PS = False
                Case 100
                    CHECK_D_CLOSE_PS = False
                Case 0
                    CHECK_D_CLOSE_PS = True
            End Select

        Catch ex As Exception

            MsgError("Ошибка при выполнении хранимой процедуры U_CHECK_D_CLOSE: " & Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)

        Finally

            ' Runs on success, failure and early exit alike, so the connection is left closed
            ' after each check.
            gConString.Close()

        End Try

    End Function

    ''' <summary>
    ''' Asks U_OPLATA_CHECK_SUMK to check the amount in tbSUMK against the passport's totals and
    ''' returns True only for RC 0. It passes the six running totals back through the ByRef strings,
    ''' and each one becomes "" when the database value is null. RC 10 reports that the passport or
    ''' contract condition was not found, and RC 100 returns False silently.
    ''' </summary>
    Private Function CHECK_SUMK_PS(ByVal Mode As String, _
                                   ByRef SUMK_PS As String, _
                                   ByRef SUMK_ZACH As String, _
                                   ByRef SUMK_SPIS As String, _
                                   ByRef SUMK_N_ZADOL As String, _
                                   ByRef SUMK_99010_ZACH As String, _
                                   ByRef SUMK_99010_SPIS As String _
                                   ) As Boolean

        Dim RC As Integer
        Dim DA As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim str_OPL_ID As String

        CHECK_SUMK_PS = False

        Try

            Dim PS_ID As Integer = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID")

            ' In "ADD" mode the payment has no stored id yet, so NULL is sent. Any other mode
            ' value sends ID_Saved so the procedure can pick out the payment being edited.
            If Mode = "ADD" Then
                str_OPL_ID = "NULL"
            Else
                str_OPL_ID = ID_Saved.ToString
            End If

            ' Currency and operation code go in as real command parameters, bound below, while the
            ' other values are concatenated into the text. Direction item 0 maps to '1' and every
            ' other item maps to '2'.
            DA = New SqlClient.SqlDataAdapter("EXECUTE U_OPLATA_CHECK_SUMK " & _
                                              " @RESIDENT_ID     = " & RESIDENT_ID_Saved.ToString & ", " & _
                                              " @PS_ID           = " & PS_ID.ToString & ", " & _
                                              " @VALK_OPLATA     = @VALK_OPLATA, " & _
                                              " @SUMK_OPLATA     = " & FormatSumForSQL(tbSUMK.Text.Trim) & "," & _
                                              " @DIRECTION       = '" & IIf(Me.cmbDIRECTION.SelectedIndex = 0, "1", "2") & "', " & _
                                              " @OPL_ID          = " & str_OPL_ID & ", " & _
                                              " @KODOP           = @KODOP, " & _
                                              " @SUMK_PS         = NULL , " & _
                                              " @SUMK_SPIS       = NULL , " & _
                                              " @SUMK_ZACH       = NULL , " & _
                                              " @SUMK_N_ZADOL    = NULL , " & _
                                              " @SUMK_99010_ZACH = NULL , " & _
                                              " @SUMK_99010_SPIS = NULL , " & _
                                              " @RC              = 0" _
                                              , gConString)

            DA.SelectCommand.Parameters.AddWithValue("@VALK_OPLATA", cmbVALK.Text.Trim)
            DA.SelectCommand.Parameters.AddWithValue("@KODOP", cmbKODOP.Text.Trim)

            DA.Fill(DS)

            ' A null becomes an empty string instead of raising an error, so callers can test
            ' Length to see whether a total exists.
            If IsDBNull(DS.Tables(0).Rows(0).Item("SUMK_PS")) Then
                SUMK_PS = ""
            Else
                SUMK_PS = DS.Tables(0).Rows(0).Item("SUMK_PS").ToString
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("SUMK_SPIS")) Then
                SUMK_SPIS = ""
            Else
                SUMK_SPIS = DS.Tables(0).Rows(0).Item("SUMK_SPIS").ToString
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("SUMK_ZACH")) Then
                SUMK_ZACH = ""
            Else
                SUMK_ZACH = DS.Tables(0).Rows(0).Item("SUMK_ZACH").ToString
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("SUMK_N_ZADOL")) Then
                SUMK_N_ZADOL = ""
            Else
                SUMK_N_ZADOL = DS.Tables(0).Rows(0).Item("SUMK_N_ZADOL").ToString
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("SUMK_99010_ZACH")) Then
                SUMK_99010_ZACH = ""
            Else
                SUMK_99010_ZACH = DS.Tables(0).Rows(0).Item("SUMK_99010_ZACH").ToString
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("SUMK_99010_SPIS")) Then
                SUMK_99010_SPIS = ""
            Else
                SUMK_99010_SPIS = DS.Tables(0).Rows(0).Item("SUMK_99010_SPIS").ToString
            End If

            ' RC is read only after all totals are copied, so the out values are filled even when
            ' the check then fails.
            RC = CInt(DS.Tables(0).Rows(0).Item("RC"))

            Select Case RC
                Case 10
                    MsgError("Паспорт сделки или предыдущее условие контракта (кредитного договора)" & Chr(13) + Chr(10) & _
                             "c указанным кодом валюты не найдены в базе данных.", Me.Text)
                    CHECK_SUMK_PS = False
                Case 100
                    CHECK_SUMK_PS = False
                Case 0
                    CHECK_SUMK_PS = True
            End Select

        Catch ex As Exception

            MsgError("Ошибка при выполнении хранимой процедуры U_OPLATA_CHECK_SUMK: " & Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)

        Finally

            gConString.Close()

        End Try

    End Function

    ''' <summary>
    ''' Returns True only when the account chosen in cmbNumSchet exists and has a non-null
    ''' TYPE_SCHET_ID. A missing account shows a message, while a missing type returns False
    ''' silently.
    ''' </summary>
    Private Function CHECK_TYPE_SCHET() As Boolean 'if there is a type of account

        Dim DA As SqlClient.SqlDataAdapter
        Dim DS As New DataSet

        CHECK_TYPE_SCHET = False

        Try

            ' As with the passport combo, a -1 selection makes this row lookup throw, and the
            ' Catch handles it.
            Dim SCHET_ID As String = DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex).Item("SCHET_ID")

            DA = New SqlClient.SqlDataAdapter("EXECUTE U_SCHET_SELECT_BY_ID " & _
                                              " @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & "," & _
                                              " @SCHET_ID     = " & SCHET_ID.ToString _
                                              , gConString)

            DA.Fill(DS)

            If DS.Tables(0).Rows.Count <= 0 Then 'if no account found
                MsgError("Счёт не найден в базе данных.", Me.Text)
                CHECK_TYPE_SCHET = False
                ' Exit Function inside Try still runs the Finally block, so the connection is
                ' closed on this path too.
                Exit Function
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("TYPE_SCHET_ID")) Then
                CHECK_TYPE_SCHET = False
                Exit Function
            End If

            CHECK_TYPE_SCHET = True

        Catch ex As Exception

            MsgError("Ошибка при выполнении хранимой процедуры U_SCHET_SELECT_BY_ID: " & Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)

        Finally

            gConString.Close()

        End Try

    End Function

    ''' <summary>
    ''' Has the same shape as CHECK_D_CLOSE_PS but calls U_CHECK_D_PS and hands back the D_PS date.
    ''' D_PS is changed only when the returned value is not null, and only RC 0 gives True.
    ''' </summary>
    Private Function CHECK_D_PS(ByRef D_PS As Date) As Boolean

        Dim RC As Integer
        Dim DA As SqlClient.SqlDataAdapter
        Dim DS As New DataSet

        CHECK_D_PS = False

        Try

            Dim PS_ID As Integer = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex).Item("PS_ID")

            DA = New SqlClient.SqlDataAdapter("EXECUTE U_CHECK_D_PS " & _
                                              " @RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & ", " & _
                                              " @PS_ID        = " & PS_ID.ToString & ", " & _
                                              " @D_OPER       = " & FormatDateForSQL(tbD_REFER.Text.Trim) & ", " & _
                                              " @D_PS         = NULL , " & _
                                              " @RC           = 0", gConString)

            DA.Fill(DS)

            If Not IsDBNull(DS.Tables(0).Rows(0).Item("D_PS")) Then
                D_PS = CDate(DS.Tables(0).Rows(0).Item("D_PS"))
            End If

            RC = CInt(DS.Tables(0).Rows(0).Item("RC"))

            Select Case RC
                Case 10
                    MsgError("Паспорт сделки не найден в базе данных.", Me.Text)
                    CHECK_D_PS = False
                Case 100
                    CHECK_D_PS = False
                Case 0
                    CHECK_D_PS = True
            End Select

        Catch ex As Exception

            MsgError("Ошибка при выполнении хранимой процедуры U_CHECK_D_PS: " & Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)

        Finally

            gConString.Close()

        End Try

    End Function

#End Region

#Region " Sub "

    ''' <summary>
    ''' Picks the service-kind entry that matches the contract's VID_USLUG text. It does so only
    ''' when the mode setting allows autofill and the operation code's flag from Read_VIDOP_BY_KOD
    ''' is "1". In every other case it clears the selection, which through
    ''' cmbVID_USLUG_SelectedIndexChanged also disables btnFillFromTabOPLATA.
    ''' </summary>
    Private Sub AutoFillVID_USLUG()

        Dim strFlag As String = ""

        'Check if we may fill
        If tbVID_USLUG.Text.Trim.Length > 0 And cmbKODOP.Text.Length > 0 And VK.CheckParamForControl(CStr(IIf(Priz_ADD = True, "ADD", "EDIT")), blnTunerOplataDAutoFillVID_USLUG) = True Then
            ' The second argument depends on which rule radio button is checked, so the same code
            ' can give a different flag under each regime.
            strFlag = VK.Read_VIDOP_BY_KOD(cmbKODOP.Text.Trim, CStr(IIf(RadioBtn_138I.Checked = True, "01.10.2012", "30.09.2012")))
            If strFlag = "1" Then
                ' FindStringExact returns -1 when no item matches, so a text missing from the list
                ' also ends up with no selection.
                cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(tbVID_USLUG.Text.Trim)
            Else
                cmbVID_USLUG.SelectedIndex = -1
            End If
        Else
            cmbVID_USLUG.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Selects the counterparty in cmbListInPartner whose PARTNER_ID matches. Nothing happens
    ''' unless the mode setting for this autofill is on. An id of 0 clears the selection, and an id
    ''' with no matching row leaves the current selection untouched.
    ''' </summary>
    Private Sub AutoFillIN_PARTNER(ByVal pPARTNER_ID As Integer)

        Dim i As Integer = 0
        Dim sFlag As String = ""

        'Check if we may fill   
        If VK.CheckParamForControl(CStr(IIf(Priz_ADD = True, "ADD", "EDIT")), blnTunerOplataDAutoFillInPartner) = True Then

            If pPARTNER_ID = 0 Then
                cmbListInPartner.SelectedIndex = -1
            Else
                ' The loop does not stop at the first hit, so if several rows share the id the
                ' last one wins. The combo item is one past the row index, so row 0 maps to item
                ' 1.
                For i = 0 To (DS_IN_PARTNER.Tables(0).Rows.Count - 1)
                    If CInt(DS_IN_PARTNER.Tables(0).Rows(i).Item("PARTNER_ID")) = pPARTNER_ID Then
                        cmbListInPartner.SelectedIndex = i + 1
                    End If
                Next i
            End If

        End If

    End Sub

    ''' <summary>
    ''' Loads one contract version by DOG_ID and DOG_NPP and copies its fields into the contract
    ''' tab. It then runs both autofills, and when no passport is selected it also reloads the
    ''' operation codes. The pPriz_PS_Selected flag decides whether the contract can be changed
    ''' here: with a passport, the find and clear buttons are disabled and the link label is shown.
    ''' </summary>
    Private Sub Read_DOGOVOR(ByVal pDOG_ID As Integer, _
                             ByVal pDOG_NPP As Integer, _
                             ByVal pPriz_PS_Selected As Boolean)

        Dim RC As Integer
        Dim DA As SqlClient.SqlDataAdapter
        Dim DS As New DataSet
        Dim strKVALK_TEMP As String

        Try

            DA = New SqlClient.SqlDataAdapter("EXECUTE U_DOGOVOR_SELECT_BY_NPP " & _
                                              " @RESIDENT_ID = " & RESIDENT_ID_Saved.ToString & "," & _
                                              " @DOG_ID      = " & pDOG_ID.ToString & "," & _
                                              " @DOG_NPP     = " & pDOG_NPP.ToString _
                                              , gConString)

            DA.Fill(DS)

            ' An empty result keeps the previously saved ids and field contents unchanged.
            If DS.Tables(0).Rows.Count <= 0 Then 'if no contract found
                MsgError("Договор не найден.", Me.Text)
                Exit Sub
            End If

            ' The saved ids are set before the fields are read, so if a later conversion throws,
            ' the ids already point to the new contract while some fields still show the old one.
            DOG_ID_Saved = CInt(DS.Tables(0).Rows(0).Item("DOG_ID"))
            DOG_NPP_Saved = CInt(DS.Tables(0).Rows(0).Item("DOG_NPP"))

            If pPriz_PS_Selected = False Then
                btnFindDOGOVOR.Enabled = True
                BtnClrDogovor.Enabled = True
                LblLinkPSorDOGInfo.Visible = False
                ' Keeps the typed currency, reloads the list with only this contract's currencies,
                ' and reselects it. If that currency is not allowed for the contract, the
                ' contract's own KVALK is put in the text instead.
                strKVALK_TEMP = cmbVALK.Text
                Me.cmbVALK.Items.Clear()
                Me.cmbNameVALK.Items.Clear()
                RC = VK.DogovorVALKRead(RESIDENT_ID_Saved, 0, CInt(DS.Tables(0).Rows(0).Item("DOG_ID")), cmbVALK, cmbNameVALK)
                cmbVALK.SelectedIndex = cmbVALK.FindStringExact(strKVALK_TEMP)
                If cmbVALK.SelectedIndex < 0 Then
                    cmbVALK.Text = ""
                    cmbVALK.Text = DS.Tables(0).Rows(0).Item("KVALK").ToString
                End If
            Else
                btnFindDOGOVOR.Enabled = False
                BtnClrDogovor.Enabled = False
                LblLinkPSorDOGInfo.Visible = True
            End If

            tbVID_KONTR.Text = DS.Tables(0).Rows(0).Item("NAMEVID").ToString.Trim

            If IsDBNull(DS.Tables(0).Rows(0).Item("DESCR_VID_KONTR")) = True Then
                tbDESCR_VID_KONTR.Text = ""
            Else
                tbDESCR_VID_KONTR.Text = DS.Tables(0).Rows(0).Item("DESCR_VID_KONTR").ToString.Trim
            End If

            tbNameP.Text = DS.Tables(0).Rows(0).Item("NAMEP").ToString
            tbN_KONTR.Text = DS.Tables(0).Rows(0).Item("N_KONTR").ToString.Trim
            ' D_KONTR is not null-checked, unlike the optional dates below. A null here throws and
            ' is reported by the Catch after the earlier fields were already filled.
            tbD_KONTR.Text = Format(Convert.ToDateTime(DS.Tables(0).Rows(0).Item("D_KONTR")), "dd.MM.yyyy")

            If IsDBNull(DS.Tables(0).Rows(0).Item("N_DOPSOGL")) = True Then
                tbN_DOPSOGL.Text = ""
            Else
                tbN_DOPSOGL.Text = DS.Tables(0).Rows(0).Item("N_DOPSOGL").ToString.Trim
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("D_DOPSOGL")) = True Then
                tbD_DOPSOGL.Text = ""
            Else
                tbD_DOPSOGL.Text = Format(Convert.ToDateTime(DS.Tables(0).Rows(0).Item("D_DOPSOGL")), "dd.MM.yyyy")
            End If

            tbKVALW.Text = DS.Tables(0).Rows(0).Item("KVALK").ToString.Trim

            ' The currency name is looked up only for a non-empty code, so tbNameValw keeps its
            ' old text when KVALK is blank.
            If DS.Tables(0).Rows(0).Item("KVALK").ToString.Trim.Length > 0 Then
                RC = VK.ReadValutaName(DS.Tables(0).Rows(0).Item("KVALK").ToString.Trim, tbNameValw.Text, "")
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("SUMK")) = True Then
                tbSUM.Text = ""
            Else
                tbSUM.Text = DS.Tables(0).Rows(0).Item("SUMK").ToString.Trim
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("D_BEGIN")) = True Then
                tbD_BEGIN.Text = ""
            Else
                tbD_BEGIN.Text = Format(CDate(DS.Tables(0).Rows(0).Item("D_BEGIN")), "dd.MM.yyyy")
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("D_END")) = True Then
                tbD_END.Text = ""
            Else
                tbD_END.Text = Format(CDate(DS.Tables(0).Rows(0).Item("D_END")), "dd.MM.yyyy")
            End If

            If IsDBNull(DS.Tables(0).Rows(0).Item("VID_USLUG")) = True Then
                tbVID_USLUG.Text = ""
            Else
                tbVID_USLUG.Text = DS.Tables(0).Rows(0).Item("VID_USLUG").ToString.Trim
            End If

            tbKONTR_SROK_DOGOVOR.Text = DS.Tables(0).Rows(0).Item("KONTR_SROK").ToString.Trim

            'AUTOFILL IN_PARTNER
            AutoFillIN_PARTNER(CInt(DS.Tables(0).Rows(0).Item("PARTNER_ID")))

            'AUTOFILL VID_USLUG
            AutoFillVID_USLUG()

            'Fill cmbKODOP
            If pPriz_PS_Selected = False Then
                FillCmbKODOP()
            End If

        Catch ex As Exception

            MsgError("Ошибка при выполнении хранимой процедуры U_DOGOVOR_SELECT_BY_NPP: " & Chr(13) + Chr(10) + ex.Message.ToString, Me.Text)

        Finally

            gConString.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Resets the contract tab and the saved contract ids to 0. It then restores the full currency
    ''' list, the opposite of Read_DOGOVOR, which narrows the list to one contract. Only the typed
    ''' currency text is put back, not a list selection.
    ''' </summary>
    Private Sub CLEAR_TAB_DOGOVOR()

        DOG_ID_Saved = 0
        DOG_NPP_Saved = 0
        tbVID_KONTR.Text = ""
        tbDESCR_VID_KONTR.Text = ""
        tbNameP.Text = ""
        tbN_KONTR.Text = ""
        tbD_KONTR.Text = ""
        tbN_DOPSOGL.Text = ""
        tbD_DOPSOGL.Text = ""
        tbKVALW.Text = ""
        tbNameValw.Text = ""
        tbSUM.Text = ""
        tbD_BEGIN.Text = ""
        tbD_END.Text = ""
        tbVID_USLUG.Text = ""
        tbKONTR_SROK_DOGOVOR.Text = ""
        Dim strTEMP As String = CStr(cmbVALK.Text.Trim)
        Dim RC As Integer
        Me.cmbVALK.Items.Clear()
        Me.cmbNameVALK.Items.Clear()
        RC = VK.VALWRead_For_2(Me.cmbVALK, Me.cmbNameVALK)
        cmbVALK.Text = strTEMP

    End Sub

    ''' <summary>
    ''' Copies payment data into the currency-control fields and picks the operation kind from the
    ''' direction's first digit. For currency 643 with country 643, direction 1 maps to kind 3 and
    ''' direction 2 to kind 4. Every other case maps direction 1 to kind 1 and anything else to kind
    ''' 2.
    ''' </summary>
    Private Sub btnFillFromTabOPLATA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillFromTabOPLATA.Click

        If cmbDIRECTION.SelectedIndex >= 0 Then

            If cmbVALP.Text.Trim = "643" And Mid(cmbDIRECTION.Text.Trim, 1, 1) = "1" And cmbCountry.Text.Trim = "643" Then
                ' FindString matches by prefix and returns -1 when nothing starts with the digit,
                ' so the kind may be left unselected.
                cmbVID_DIRECTION.SelectedIndex = cmbVID_DIRECTION.FindString("3")
            ElseIf cmbVALP.Text.Trim = "643" And Mid(cmbDIRECTION.Text.Trim, 1, 1) = "2" And cmbCountry.Text.Trim = "643" Then
                cmbVID_DIRECTION.SelectedIndex = cmbVID_DIRECTION.FindString("4")
            Else
                If Mid(cmbDIRECTION.Text.Trim, 1, 1) = "1" Then
                    cmbVID_DIRECTION.SelectedIndex = cmbVID_DIRECTION.FindString("1")
                Else
                    cmbVID_DIRECTION.SelectedIndex = cmbVID_DIRECTION.FindString("2")
                End If
            End If

        End If

        ' Each copy is skipped when the source is blank, so existing values in the target fields
        ' are not wiped.
        If tbD_REFER.Text.Trim.Length > 0 Then
            tbD_VAL.Text = tbD_REFER.Text
        End If

        If cmbVALP.Text.Trim.Length > 0 Then
            cmbKOD_VAL.Text = cmbVALP.Text
        End If

        If tbSUMP.Text.Trim.Length > 0 Then
            tbSUM_VAL.Text = tbSUMP.Text
        End If

    End Sub

    ''' <summary>
    ''' The fill button is usable only while a service kind is selected.
    ''' </summary>
    Private Sub cmbVID_USLUG_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVID_USLUG.SelectedIndexChanged

        If cmbVID_USLUG.SelectedIndex >= 0 Then
            btnFillFromTabOPLATA.Enabled = True
        Else
            btnFillFromTabOPLATA.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' FiltrInputDate runs on every keystroke, and the full formatting and check wait for
    ''' LostFocus.
    ''' </summary>
    Private Sub tbD_KONTR_SROK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR_SROK.TextChanged

        FiltrInputDate(tbD_KONTR_SROK)

    End Sub

    Private Sub tbD_KONTR_SROK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR_SROK.LostFocus

        FormatInputDate(tbD_KONTR_SROK)

        If tbD_KONTR_SROK.Text.Trim.Length > 0 Then
            ' The term is recalculated only for a date that passes CheckDate, so a partly typed or
            ' invalid value leaves cmbKONTR_SROK alone.
            If CheckDate(tbD_KONTR_SROK.Text.Trim) Then
                Recalc_KONTR_SROK()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Works out the contract term in days from the payment date to the expiry date and writes it
    ''' as four digits. For example, a 45-day gap gives "45", which is padded to "0045". Padding
    ''' never shortens the text, so a gap of 12345 days stays "12345". If the expiry date is not
    ''' strictly later, including when both dates are the same, the user is warned and taken back to
    ''' the date box on tabDOP_INFO.
    ''' </summary>
    Private Sub Recalc_KONTR_SROK()

        Dim D_KONTR_SROK As Integer

        If tbD_KONTR_SROK.Text.Trim.Length > 0 And tbD_REFER.Text.Trim.Length > 0 Then
            ' The dates are compared through FormatDateForEqual rather than as the raw dd.MM.yyyy
            ' text.
            If FormatDateForEqual(tbD_REFER.Text.Trim) < FormatDateForEqual(tbD_KONTR_SROK.Text.Trim) Then
                D_KONTR_SROK = DateDiff(DateInterval.Day, Convert_DDdotMMdotYYYY_To_Date(tbD_REFER.Text.Trim), Convert_DDdotMMdotYYYY_To_Date(tbD_KONTR_SROK.Text.Trim))
                cmbKONTR_SROK.Text = D_KONTR_SROK.ToString
                cmbKONTR_SROK.Text = cmbKONTR_SROK.Text.PadLeft(4, "0"c)
            Else
                Beep()
                MsgBox("Дата истечения контрактного срока по платежу не может быть меньше или равна Дате платежа.", MsgBoxStyle.Exclamation, Me.Text)
                tabOPLATA_D.SelectedTab = tabDOP_INFO
                tbD_KONTR_SROK.Focus()
            End If
        End If

        ' This runs even when the block above did not. With no expiry date, any term other than
        ' the three special codes НДАН, СВТР and 0000 is cleared, so a leftover computed day count
        ' does not stay behind.
        If tbD_KONTR_SROK.Text.Trim.Length = 0 And cmbKONTR_SROK.Text.Trim.ToUpper <> "НДАН" And cmbKONTR_SROK.Text.Trim.ToUpper <> "СВТР" And cmbKONTR_SROK.Text.Trim.ToUpper <> "0000" Then
            cmbKONTR_SROK.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Keeps the expiry date box enabled only while the term combo is. Disabling the combo clears
    ''' both, so no stale term is carried over.
    ''' </summary>
    Private Sub cmbKONTR_SROK_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKONTR_SROK.EnabledChanged

        tbD_KONTR_SROK.Enabled = cmbKONTR_SROK.Enabled

        If Not cmbKONTR_SROK.Enabled Then
            cmbKONTR_SROK.Text = ""
            tbD_KONTR_SROK.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Normalises the typed term and then hands over to Recalc_D_KONTR_SROK. A non-blank entry of
    ''' one to three characters is zero-padded, so "7" becomes "0007". The text is then trimmed and
    ''' upper-cased so that codes typed in lower case also match.
    ''' </summary>
    Private Sub cmbKONTR_SROK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKONTR_SROK.LostFocus 'recalc cmbKONTR_SROK 

        If cmbKONTR_SROK.Text.Trim.Length > 0 And cmbKONTR_SROK.Text.Trim.Length < 4 Then
            cmbKONTR_SROK.Text = cmbKONTR_SROK.Text.PadLeft(4, "0"c)
        End If

        cmbKONTR_SROK.Text = cmbKONTR_SROK.Text.Trim.ToUpper

        Recalc_D_KONTR_SROK()

    End Sub

#End Region

End Class
End Namespace
