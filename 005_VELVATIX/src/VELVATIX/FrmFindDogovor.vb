' Searches contracts through the U_DOGOVOR_FIND procedure and then moves the contract window to
' each match in turn. FindDogovor validates the input with Check, runs the query, and stores each
' row's resident, contract and DOG_NPP keys in three parallel arrays that share one index.
' intCurFindINDX selects the current match. The Up and Down buttons move it, and PosOnFound
' positions the main resident combo, the contract combo and the contract grid on it. Editing any
' criterion, or reactivating the form, disables navigation until a new search runs.
Imports VELVATIX.Common
Imports VELVATIX.[GLOBAL]
Imports VELVATIX.REFRESH

Namespace VELVATIX
Public Class FrmFindDogovor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parallel arrays filled by FindDogovor, where element i of each holds the keys of the i-th
    ''' kept row. UBound equals the match count and the slot at UBound stays unused; for example,
    ''' three matches give UBound 3 with data in slots 0 to 2.
    ''' </summary>
    Dim aFindRESIDENT_ID() As Integer
    Dim aFindDOG_ID() As Integer
    Dim aFindDOG_NPP() As Integer
    ''' <summary>
    ''' Zero-based index of the match currently shown. It is reset to 0 by each search and on
    ''' activation.
    ''' </summary>
    Dim intCurFindINDX As Integer = 0

    Private Sub btnFindDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDown.Click
        'Поиск следующего
        intCurFindINDX = intCurFindINDX + 1

        'Выбираем следующий найденный ключ Договора из массива найденных ключей
        If intCurFindINDX > UBound(aFindDOG_NPP) - 1 Then
            ' Clamp at the last filled slot, UBound minus 1, because the slot at UBound is empty.
            ' With 3 matches the index stops at 2.
            intCurFindINDX = UBound(aFindDOG_NPP) - 1
        End If

        ' Down is disabled on reaching the last match. Up is enabled whenever there are at least
        ' two matches.
        If intCurFindINDX = UBound(aFindDOG_NPP) - 1 Then btnFindDown.Enabled = False
        If UBound(aFindDOG_NPP) > 1 Then btnFindUp.Enabled = True

        PosOnFound(intCurFindINDX)
    End Sub

    ''' <summary>
    ''' Each click runs a fresh search, which discards the previous matches.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        FindDogovor()
    End Sub

    ''' <summary>
    ''' Returns True when at least one of the seven criteria boxes has non-blank text. Otherwise it
    ''' tells the user that no search context was given and puts focus back on the first box.
    ''' </summary>
    Private Function Check() As Boolean
        Dim bResult As Boolean = False

        If tbN_KONTR.Text.Trim.Length = 0 And tbD_KONTR.Text.Trim.Length = 0 And _
           tbN_DOPSOGL.Text.Trim.Length = 0 And tbD_DOPSOGL.Text.Trim.Length = 0 And _
           tbKVALK.Text.Trim.Length = 0 And tbSUMK.Text.Trim.Length = 0 And _
           tbD_END.Text.Trim.Length = 0 Then

            MsgBox("Контекст поиска не указан.", MsgBoxStyle.Information, Me.Text)
            tbN_KONTR.Focus()
        Else
            bResult = True
        End If

        Check = bResult
    End Function

    Private Sub FindDogovor()
        Dim adapter As SqlClient.SqlDataAdapter
        Dim ds As New DataSet

        ' Navigation is cleared before validation, so a failed or empty search leaves no old
        ' matches reachable through Up and Down.
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
        intCurFindINDX = 0

        ' One-element arrays give UBound 0, which means no matches. They grow by one slot per kept
        ' row.
        ReDim aFindRESIDENT_ID(0)
        ReDim aFindDOG_ID(0)
        ReDim aFindDOG_NPP(0)

        If Check() Then
            Try
                ' The dates and the sum are formatted by FormatDateForSQL and FormatSumForSQL and
                ' placed directly into the command text. The three text criteria and the user name
                ' are bound as parameters. A blank box becomes NULL either way, so the procedure
                ' receives only the criteria actually entered.
                adapter = New SqlClient.SqlDataAdapter("EXECUTE U_DOGOVOR_FIND @N_KONTR	  = @N_KONTR" & _
                                                             ", @D_KONTR	  = " & IIf(tbD_KONTR.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_KONTR.Text.Trim)) & _
                                                             ", @N_DOPSOGL   = @N_DOPSOGL" & _
                                                             ", @D_DOPSOGL   = " & IIf(tbD_DOPSOGL.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_DOPSOGL.Text.Trim)) & _
                                                             ", @KVALK       = @KVALK" & _
                                                             ", @SUMK        = " & IIf(tbSUMK.Text.Trim.Length = 0, "NULL", FormatSumForSQL(tbSUMK.Text.Trim)) & _
                                                             ", @D_END       = " & IIf(tbD_END.Text.Trim.Length = 0, "NULL", FormatDateForSQL(tbD_END.Text.Trim)) & _
                                                             ", @USER_ID      = @USER_ID " _
                                                          , gConString)
                adapter.SelectCommand.Parameters.AddWithValue("@N_KONTR", IIf(tbN_KONTR.Text.Trim.Length = 0, DBNull.Value, tbN_KONTR.Text.Trim))
                adapter.SelectCommand.Parameters.AddWithValue("@N_DOPSOGL", IIf(tbN_DOPSOGL.Text.Trim.Length = 0, DBNull.Value, tbN_DOPSOGL.Text.Trim))
                adapter.SelectCommand.Parameters.AddWithValue("@KVALK", IIf(tbKVALK.Text.Trim.Length = 0, DBNull.Value, tbKVALK.Text.Trim))
                adapter.SelectCommand.Parameters.AddWithValue("@USER_ID", gAppUserName.Trim)
                adapter.Fill(ds)

                ' With no rows the method exits here. The Finally block still closes the
                ' connection, and the arrays and buttons stay in the cleared state set above.
                If ds.Tables(0).Rows.Count = 0 Then
                    MsgBox("Договор не найден. Проверьте контекст поиска.", MsgBoxStyle.Information, Me.Text)
                    tbN_KONTR.Focus()
                    Exit Sub
                End If

                'Инициализируем массивы значений ключей Жильцов и Договоров
                ReDim aFindRESIDENT_ID(0)
                ReDim aFindDOG_ID(0)
                ReDim aFindDOG_NPP(0)

                'Формируем массивы значений ключей Жильцов и Договоров
                For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    ' A row is kept only if its RESIDENT_ID text exactly matches an entry in the
                    ' main form's FCmbRESIDENT_ID list. Rows for residents not listed there are
                    ' dropped and cannot be navigated to.
                    If FrmMain.FCmbRESIDENT_ID.FindStringExact(ds.Tables(0).Rows(I).Item("RESIDENT_ID").ToString.Trim) >= 0 Then
                        ' Each kept row grows all three arrays by one and writes into the slot
                        ' just below the new UBound, which keeps one spare slot at the end. For
                        ' example, the first match goes to index 0 and leaves UBound 1.
                        ReDim Preserve aFindRESIDENT_ID(UBound(aFindRESIDENT_ID) + 1)
                        ReDim Preserve aFindDOG_ID(UBound(aFindDOG_ID) + 1)
                        ReDim Preserve aFindDOG_NPP(UBound(aFindDOG_NPP) + 1)
                        ' CInt throws on a value it cannot convert. The Catch then reports the
                        ' error and the search ends with the arrays partly filled and navigation
                        ' disabled.
                        aFindRESIDENT_ID(UBound(aFindRESIDENT_ID) - 1) = CInt(ds.Tables(0).Rows(I).Item("RESIDENT_ID"))
                        aFindDOG_ID(UBound(aFindDOG_ID) - 1) = CInt(ds.Tables(0).Rows(I).Item("DOG_ID"))
                        aFindDOG_NPP(UBound(aFindDOG_NPP) - 1) = CInt(ds.Tables(0).Rows(I).Item("DOG_NPP"))
                    End If
                Next

            Catch ex As Exception
                MsgError("Ошибка при поиске Договора: " & ControlChars.NewLine & ex.Message.ToString, Me.Text)
                Exit Sub
            Finally
                ' Runs after success, after the no-rows exit and after errors, closing the shared
                ' gConString connection.
                gConString.Close()
            End Try

            'Позиционируем и открываем найденную Закладку с Договорами 1-го найденного Жильца
            If UBound(aFindRESIDENT_ID) > 0 And FrmMain.FCmbResidents.Items.Count > 0 Then
                FrmMain.FFrmDOGOVOR.MdiParent = FrmMain.Fmain
                FrmMain.FFrmDOGOVOR.Show()
                FrmMain.FFrmDOGOVOR.Activate()
                'Если только что открыли закладку, то возвращаем "нормальный" размер
                If FrmDOGOVOR.intStateFrm <> 0 Then FrmMain.FFrmDOGOVOR.WindowState = FormWindowState.Normal
                'Фильтруем, если запрещен показ всех
                If FrmDOGOVOR.intFiltr <> 0 Then FrmDOGOVOR.SetFiltr_All()

                ' Start on the first match.
                intCurFindINDX = 0
                PosOnFound(0)
            End If

            ' UBound equals the match count. With 0 or 1 matches there is nothing to navigate.
            ' With more than 1, only Down is enabled, because the first match is already showing.
            Select Case UBound(aFindRESIDENT_ID)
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

        End If

    End Sub

    ''' <summary>
    ''' Positions the UI on match intI in this order: the main resident combo by resident key, then
    ''' the contract combo by DOG_ID, then the contract grid row matched on the DOG_NPP, DOG_ID and
    ''' RESIDENT_ID values at the same index. intI must lie between 0 and UBound minus 1.
    ''' </summary>
    Private Sub PosOnFound(ByVal intI As Integer)
        'Позиционируем Найденную строку в Гриде

        Call FrmMain.Position_InCmbRESIDENTS(aFindRESIDENT_ID(intI))

        Call PositionInCmb("FrmDOGOVOR", FrmDOGOVOR.intStateFrm, FrmDOGOVOR.FCombobox, FrmDOGOVOR.FCombobox_ID, aFindDOG_ID(intI))
        Call PositionInGrid3("FrmDOGOVOR", FrmDOGOVOR.intStateFrm, FrmDOGOVOR.FGrid, FrmDOGOVOR.intFGridRowCount, FrmDOGOVOR.FTS, _
                            FrmDOGOVOR.FTSColumnsCount, "DOG_NPP", aFindDOG_NPP(intI), "DOG_ID", aFindDOG_ID(intI), _
                            "RESIDENT_ID", aFindRESIDENT_ID(intI))
    End Sub

    ''' <summary>
    ''' Navigation is reset whenever the form regains focus, so the user must search again before
    ''' stepping through matches. The arrays themselves keep their contents.
    ''' </summary>
    Private Sub FrmFindDogovor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'Вернули в фокус
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
        intCurFindINDX = 0
    End Sub

    Private Sub btnFindUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUp.Click
        'Поиск предыдущего
        intCurFindINDX = intCurFindINDX - 1

        ' Clamp at the first match.
        If intCurFindINDX < 0 Then
            intCurFindINDX = 0
        End If

        ' At index 0, Up is disabled. Down is re-enabled whenever there are two or more matches,
        ' because a step back always leaves a later match.
        If intCurFindINDX = 0 Then btnFindUp.Enabled = False
        If UBound(aFindDOG_NPP) > 1 Then btnFindDown.Enabled = True
        PosOnFound(intCurFindINDX)
    End Sub

    Private Sub FrmFindDogovor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Initial focus goes to the contract number box, which is the first box in the Enter
        ' chain.
        tbN_KONTR.Focus()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Marks carriage-return keypresses as handled. Enter serves only the KeyDown handlers below,
    ''' which move focus between the criteria boxes.
    ''' </summary>
    Private Sub FrmFindDogovor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    '======================================================================================================
    '''''''''''''''''''''''''''''''''' НАЧАЛО Обработка КОНТРОЛОВ ''''''''''''''''''''''''''''''''''''''''''
    '======================================================================================================
    Private Sub tbN_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_KONTR.KeyDown
        ' Enter moves focus through the criteria in a fixed cycle: N_KONTR, D_KONTR, N_DOPSOGL,
        ' D_DOPSOGL, KVALK, SUMK, D_END, then back to N_KONTR.
        If e.KeyCode = Keys.Enter Then
            tbD_KONTR.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Every criterion's TextChanged handler disables Up and Down, because the stored matches no
    ''' longer reflect what is typed. Date boxes also run FiltrInputDate on each change.
    ''' </summary>
    Private Sub tbD_KONTR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_KONTR.TextChanged
        FiltrInputDate(tbD_KONTR)
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    ''' <summary>
    ''' Date text goes through FormatInputDate when the box loses focus, and FindDogovor later
    ''' passes that text to FormatDateForSQL.
    ''' </summary>
    Private Sub tbD_KONTR_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_KONTR.LostFocus
        FormatInputDate(tbD_KONTR)
    End Sub

    Private Sub tbD_KONTR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_KONTR.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbN_DOPSOGL.Focus()
        End If
    End Sub

    Private Sub tbN_DOPSOGL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbN_DOPSOGL.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_DOPSOGL.Focus()
        End If
    End Sub

    Private Sub tbD_DOPSOGL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_DOPSOGL.TextChanged
        FiltrInputDate(tbD_DOPSOGL)
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbD_DOPSOGL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOPSOGL.LostFocus
        FormatInputDate(tbD_DOPSOGL)
    End Sub

    Private Sub tbD_DOPSOGL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_DOPSOGL.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbKVALK.Focus()
        End If
    End Sub

    Private Sub cmbKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbKVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbSUMK.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The sum box runs FiltrInputSum while the user types and FormatInputSum when focus leaves,
    ''' before FormatSumForSQL reads it at search time.
    ''' </summary>
    Private Sub tbSUMK_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSUMK.TextChanged
        FiltrInputSum(tbSUMK)
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbSUMK_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSUMK.LostFocus
        FormatInputSum(tbSUMK)
    End Sub

    Private Sub tbSUMK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbSUMK.KeyDown
        If e.KeyCode = Keys.Enter Then
            tbD_END.Focus()
        End If
    End Sub

    Private Sub tbD_END_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbD_END.TextChanged
        FiltrInputDate(tbD_END)
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbD_END_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_END.LostFocus
        FormatInputDate(tbD_END)
    End Sub

    Private Sub tbD_END_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_END.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The last box in the chain wraps back to the first.
            tbN_KONTR.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The plain text criteria have no input filter, so their handlers only disable navigation.
    ''' </summary>
    Private Sub tbN_KONTR_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbN_KONTR.TextChanged
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbN_DOPSOGL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbN_DOPSOGL.TextChanged
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub

    Private Sub tbKVALK_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKVALK.TextChanged
        btnFindDown.Enabled = False
        btnFindUp.Enabled = False
    End Sub
    '======================================================================================================
    '''''''''''''''''''''''''''''''''' КОНЕЦ Обработка КОНТРОЛОВ ''''''''''''''''''''''''''''''''''''''''''
    '======================================================================================================

End Class
End Namespace
