' Finds confirming documents by number, codes, currencies, sums and a document date range, then
' steps through the matches in the main form's document window. The Find button checks the
' criteria and runs a stored procedure. It keeps the hits whose resident appears in the main
' form's resident list and stores their resident and document IDs in two parallel arrays. The Down
' and Up buttons move an index through those arrays and call PosOnFound, which selects the
' resident and the grid row. Editing a criterion or reactivating the form disables navigation
' until Find runs again.
Namespace VELVATIX
Public Class FrmFindConfirm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parallel arrays filled by btnFind_Click, where entry i of this array and of aFindPD_ID
    ''' describe the same match. After n matches UBound is n and the valid entries are 0 to n-1. The
    ''' top slot stays spare, so UBound doubles as the match count.
    ''' </summary>
    Private aFindRESIDENT_ID() As Integer
    Private aFindPD_ID() As Integer
    Private aFindPS_ID() As Integer
    Private aFindSPR_ID() As Integer
    Private aFindNPP() As Integer

    ''' <summary>
    ''' Zero-based position of the match currently shown, kept between 0 and UBound(aFindPD_ID) - 1
    ''' by the Up and Down handlers.
    ''' </summary>
    Private intCurFindINDX As Integer

    ''' <summary>
    ''' Enter moves focus through the criteria in a loop: N_GTD, KODD, VALP, SUMP, VALK, SUMK,
    ''' D_DOC_BEG, D_DOC_END and back to N_GTD.
    ''' </summary>
    Private Sub tbN_GTD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_GTD.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tbKODD.Focus()
        End If

    End Sub

    Private Sub tbKODD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKODD.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tbVALP.Focus()
        End If

    End Sub

    Private Sub tbVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbVALP.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tbSUMP.Focus()
        End If

    End Sub

    Private Sub tbSUMP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSUMP.TextChanged

        ' FiltrInputSum screens the text while it is typed, and full formatting waits for
        ' LostFocus. Navigation is disabled because the stored matches no longer fit the criteria.
        Call FiltrInputSum(tbSUMP)

        btnFindDown.Enabled = False
        btnFindUp.Enabled = False

    End Sub

    Private Sub tbSUMP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMP.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tbVALK.Focus()
        End If

    End Sub

    Private Sub tbVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbVALK.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tbSUMK.Focus()
        End If

    End Sub

    Private Sub tbSUMK_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged

        Call FiltrInputSum(tbSUMK)

        btnFindDown.Enabled = False
        btnFindUp.Enabled = False

    End Sub

    Private Sub tbD_DOC_BEG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_DOC_BEG.TextChanged

        ' Dates are screened while typed and formatted on LostFocus, the same way as the sum
        ' fields.
        Call FiltrInputDate(tbD_DOC_BEG)

        btnFindDown.Enabled = False
        btnFindUp.Enabled = False

    End Sub

    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tbD_DOC_BEG.Focus()
        End If

    End Sub

    Private Sub tbD_DOC_BEG_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_DOC_BEG.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tbD_DOC_END.Focus()
        End If

    End Sub

    Private Sub tbD_DOC_END_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_DOC_END.TextChanged

        Call FiltrInputDate(tbD_DOC_END)

        btnFindDown.Enabled = False
        btnFindUp.Enabled = False

    End Sub

    Private Sub tbD_DOC_END_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_DOC_END.KeyDown

        If e.KeyCode = Windows.Forms.Keys.Enter Then
            tbN_GTD.Focus()
        End If

    End Sub

    Private Sub btnFindDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDown.Click

        ' With three matches, UBound is 3 and the valid indices are 0 to 2. Stepping from 1 to 2
        ' reaches UBound - 1, so Down is disabled and the index cannot pass 2.
        intCurFindINDX = intCurFindINDX + 1
        If intCurFindINDX > (UBound(aFindPD_ID) - 1) Then
            intCurFindINDX = UBound(aFindPD_ID) - 1
        End If
        If intCurFindINDX = UBound(aFindPD_ID) - 1 Then
            btnFindDown.Enabled = False
        End If
        ' Up is re-enabled only when there are at least two matches to move between.
        If UBound(aFindPD_ID) > 1 Then
            btnFindUp.Enabled = True
        End If
        PosOnFound(intCurFindINDX)

    End Sub

    Private Sub FrmFindConfirm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        tbN_GTD.Focus()

    End Sub

    Private Sub tbD_DOC_BEG_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC_BEG.LostFocus

        Call FormatInputDate(tbD_DOC_BEG)

    End Sub

    Private Sub tbD_DOC_END_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC_END.LostFocus

        Call FormatInputDate(tbD_DOC_END)

    End Sub

    Private Sub tbSUMP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMP.LostFocus

        Call FormatInputSum(tbSUMP)

    End Sub

    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus

        Call FormatInputSum(tbSUMK)

    End Sub

    Private Sub FrmFindConfirm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        ' Each activation, including a return from another window, drops the navigation state, so
        ' the user must search again before stepping.
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
        intCurFindINDX = 0

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()

    End Sub

    Private Sub FrmFindConfirm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' A carriage return is marked handled so the Enter that moves focus between fields goes no
        ' further in the form.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
        End If

    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Dim I1 As Integer
        Dim Ms_D As New DataSet
        Dim MyDataAdapter As SqlClient.SqlDataAdapter

        ' Results are cleared before validation, so a rejected or failed search leaves no earlier
        ' matches to step through.
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
        intCurFindINDX = 0
        ReDim aFindRESIDENT_ID(0)
        ReDim aFindPD_ID(0)

        If Not Check() Then
            Exit Sub
        End If

        Try

            ' Text criteria and the user name go in as parameters. Sums and dates are spliced into
            ' the command text as literals, so FormatSumForSQL and FormatDateForSQL alone decide
            ' what lands there, including for empty fields.
            MyDataAdapter = New SqlClient.SqlDataAdapter("EXECUTE U_SPR_CONFIRM_FIND @N_GTD	   = @N_GTD" & _
                                                                                      ", @KODD	       = @KODD" & _
                                                                                      ", @VALK        = @VALK" & _
                                                                                      ", @SUMK        = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
                                                                                      ", @VALP        = @VALP" & _
                                                                                      ", @SUMP        = " & FormatSumForSQL(tbSUMP.Text.Trim) & _
                                                                                      ", @D_DOC_BEG   = " & FormatDateForSQL(tbD_DOC_BEG.Text) & _
                                                                                      ", @D_DOC_END   = " & FormatDateForSQL(tbD_DOC_END.Text) & _
                                                                                      ", @USER_ID      = @USER_ID ", [GLOBAL].gConString)

            ' TextOrNull turns a blank field into DBNull, so the procedure receives NULL for each
            ' criterion left empty.
            MyDataAdapter.SelectCommand.Parameters.Add("@N_GTD", System.Data.SqlDbType.VarChar).Value = TextOrNull(tbN_GTD.Text.Trim)
            MyDataAdapter.SelectCommand.Parameters.Add("@KODD", System.Data.SqlDbType.VarChar).Value = TextOrNull(tbKODD.Text.Trim)
            MyDataAdapter.SelectCommand.Parameters.Add("@VALK", System.Data.SqlDbType.VarChar).Value = TextOrNull(tbVALK.Text.Trim)
            MyDataAdapter.SelectCommand.Parameters.Add("@VALP", System.Data.SqlDbType.VarChar).Value = TextOrNull(tbVALP.Text.Trim)
            MyDataAdapter.SelectCommand.Parameters.Add("@USER_ID", System.Data.SqlDbType.VarChar).Value = [GLOBAL].gAppUserName.Trim

            MyDataAdapter.Fill(Ms_D)

            ' When no rows come back, the Finally block still closes the connection as Exit Sub
            ' leaves the Try.
            If Ms_D.Tables(0).Rows.Count = 0 Then
                MsgBox("Подтверждающий документ не найден. Проверьте контекст поиска.", MsgBoxStyle.Information, Me.Text)
                tbN_GTD.Focus()
                Exit Sub
            Else

                ReDim aFindRESIDENT_ID(0)
                ReDim aFindPD_ID(0)

                For I1 = 0 To Ms_D.Tables(0).Rows.Count - 1
                    ' Only rows whose RESIDENT_ID text exactly matches an item in the main form's
                    ' resident combo are kept. Other rows are dropped silently, so the kept count
                    ' can be smaller than the row count, even zero.
                    If FrmMain.FCmbRESIDENT_ID.FindStringExact(Ms_D.Tables(0).Rows(I1).Item("RESIDENT_ID").ToString.Trim) >= 0 Then
                        ' Both arrays grow by one and the value goes into the slot just below the
                        ' new top. For example, the first match lands at index 0 and UBound
                        ' becomes 1.
                        ReDim Preserve aFindRESIDENT_ID(UBound(aFindRESIDENT_ID) + 1)
                        ReDim Preserve aFindPD_ID(UBound(aFindPD_ID) + 1)
                        aFindRESIDENT_ID(UBound(aFindRESIDENT_ID) - 1) = CType(Ms_D.Tables(0).Rows(I1).Item("RESIDENT_ID"), Integer)
                        aFindPD_ID(UBound(aFindPD_ID) - 1) = CType(Ms_D.Tables(0).Rows(I1).Item("PD_ID"), Integer)
                    End If
                Next

            End If

        Catch EX As Exception
            MsgError("Ошибка при поиске Подтверждающего документа: " & vbCrLf & EX.Message.ToString, Me.Text)
            Exit Sub
        Finally
            ' Runs after success, after no rows and after an error, so the shared connection is
            ' closed on every path.
            [GLOBAL].gConString.Close()
        End Try

        ' UBound > 0 means at least one match survived the resident filter.
        If UBound(aFindRESIDENT_ID) > 0 And FrmMain.FCmbResidents.Items.Count > 0 Then

            ' The document window is shown as an MDI child of the main window and set to normal
            ' size when intStateFrm is not zero, before the first match is positioned.
            FrmMain.FFrmPD.MdiParent = FrmMain.Fmain
            FrmMain.FFrmPD.Show()
            FrmMain.FFrmPD.Activate()

            If FrmPD.intStateFrm <> 0 Then
                FrmMain.FFrmPD.WindowState = System.Windows.Forms.FormWindowState.Normal
            End If

            ' An active filter on the document window is reset through SetFiltr_All before
            ' positioning.
            If FrmPD.intFiltr <> 0 Then
                FrmPD.SetFiltr_All()
            End If

            intCurFindINDX = 0
            PosOnFound(0)

        End If

        ' After a search the index is 0. With zero or one match there is nowhere to step, and with
        ' more only Down is enabled.
        Select Case UBound(aFindPD_ID)
            Case 0
                btnFindDown.Enabled = False
                btnFindUp.Enabled = False
            Case 1
                btnFindDown.Enabled = False
                btnFindUp.Enabled = False
            Case Is > 1
                btnFindDown.Enabled = True
                btnFindUp.Enabled = False
        End Select

    End Sub

    Private Function TextOrNull(ByVal strValue As String) As Object

        ' An empty string becomes DBNull, so the parameter is sent as NULL rather than as empty
        ' text.
        If strValue.Length = 0 Then
            Return System.DBNull.Value
        End If
        Return strValue

    End Function

    Private Function Check() As Boolean

        ' Check stays False on every Exit Function path, and only reaching the end returns True.
        Check = False

        ' Rejects a search in which every criterion is blank after trimming.
        If tbN_GTD.Text.Trim.Length = 0 And _
           tbKODD.Text.Trim.Length = 0 And _
           tbVALP.Text.Trim.Length = 0 And _
           tbSUMP.Text.Trim.Length = 0 And _
           tbVALK.Text.Trim.Length = 0 And _
           tbSUMK.Text.Trim.Length = 0 And _
           tbD_DOC_BEG.Text.Trim.Length = 0 And _
           tbD_DOC_END.Text.Trim.Length = 0 Then

            MsgBox("Контекст поиска не указан.", MsgBoxStyle.Information, Me.Text)
            tbN_GTD.Focus()
            Exit Function

        End If

        ' Date order is checked only when both ends are filled. The FormatDateForEqual values are
        ' compared with >, and a start later than the end is rejected with focus returned to the
        ' start date.
        If tbD_DOC_BEG.Text.Trim.Length <> 0 And tbD_DOC_END.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(tbD_DOC_BEG.Text) > FormatDateForEqual(tbD_DOC_END.Text) Then
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Information, Me.Text)
                tbD_DOC_BEG.Focus()
                Exit Function
            End If
        End If

        Return True

    End Function

    Private Sub btnFindUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUp.Click

        ' Mirrors btnFindDown_Click: the index is clamped at 0, Up is disabled at the first match,
        ' and Down is re-enabled whenever there is more than one match.
        intCurFindINDX = intCurFindINDX - 1
        If intCurFindINDX < 0 Then
            intCurFindINDX = 0
        End If
        If intCurFindINDX = 0 Then
            btnFindUp.Enabled = False
        End If
        If UBound(aFindPD_ID) > 1 Then
            btnFindDown.Enabled = True
        End If
        PosOnFound(intCurFindINDX)

    End Sub

    Private Sub PosOnFound(ByVal intI As Integer)

        ' The match's resident is selected on the main form first. Then the document grid is
        ' positioned on the row whose PD_ID and RESIDENT_ID equal the stored pair. intI must lie
        ' between 0 and UBound - 1.
        FrmMain.Position_InCmbRESIDENTS(aFindRESIDENT_ID(intI))
        PositionInGrid2("FrmPD", FrmPD.intStateFrm, FrmPD.FGrid, FrmPD.intFGridRowCount, FrmPD.FTS, FrmPD.FTSColumnsCount, "PD_ID", aFindPD_ID(intI), "RESIDENT_ID", aFindRESIDENT_ID(intI))

    End Sub

    Private Sub tbN_GTD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbN_GTD.TextChanged

        ' Editing any text criterion disables stepping until Find runs again.
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False

    End Sub

    Private Sub tbKODD_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKODD.TextChanged

        btnFindDown.Enabled = False
        btnFindUp.Enabled = False

    End Sub

    Private Sub tbVALP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbVALP.TextChanged

        btnFindDown.Enabled = False
        btnFindUp.Enabled = False

    End Sub

    Private Sub tbVALK_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbVALK.TextChanged

        btnFindDown.Enabled = False
        btnFindUp.Enabled = False

    End Sub

End Class
End Namespace
