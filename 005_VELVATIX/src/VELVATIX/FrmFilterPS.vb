' Collects filter criteria for the list shown by FrmListPS and restores them each time the dialog
' opens. Load fills the bank, contract-kind and partner combos, each with a leading "< все >"
' item. It builds the KVALK checklist from values currently in FrmListPS.DS_GridPS, then copies
' the Shared p* fields back into the controls. On the filter button, Check validates each filled
' from/to pair, FillParameters writes the controls back into the Shared fields, and FrmListPS is
' told to reload its grid. Because the p* fields are Public and Shared, the criteria outlive each
' form instance.
Imports System.Windows.Forms
Imports System.Data.SqlClient      'Пространство имен провайдера SqlClient
Imports VELVATIX.VK
Imports VELVATIX.GLOBAL
Imports VELVATIX.Common
Imports System.Globalization.CultureInfo


Namespace VELVATIX
Partial Public Class FrmFilterPS
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "       Variables / Объявление переменных"

    ''' <summary>
    ''' Filter values kept between openings. A 0 ID or an empty string means no restriction on that
    ''' criterion; FillParameters writes these for "&lt; все &gt;" or for blank input.
    ''' </summary>
    Public Shared pBANK_ID As Integer
    ''' <summary>
    ''' Holds only the first character of the chosen contract-kind item, not its full text. Load
    ''' matches it back by prefix.
    ''' </summary>
    Public Shared pKodContract As String = ""
    Public Shared pPARTNER_ID As Integer

    ''' <summary>
    ''' Pairs ending in _C and _PO are the lower and upper bounds of a range, stored as trimmed
    ''' text. Either bound may be empty, and Check rejects a pair only when C is greater than PO.
    ''' </summary>
    Public Shared pD_PS_C As String = ""
    Public Shared pD_PS_PO As String = ""
    ''' <summary>
    ''' After the first filter run this field refers to the form's own ChkLstBoxKVALK, because
    ''' FillParameters assigns the reference. The next Load therefore reads the checked items from
    ''' that earlier control, not from a copy.
    ''' </summary>
    Public Shared pChkLstBoxKVALK As New CheckedListBox
    Public Shared pSUMK_C As String = ""
    Public Shared pSUMK_PO As String = ""
    Public Shared pD_END_C As String = ""
    Public Shared pD_END_PO As String = ""
    Public Shared pD_CLOSE_C As String = ""
    Public Shared pD_CLOSE_PO As String = ""
    Public Shared pD_PS_MOD_C As String = ""
    Public Shared pD_PS_MOD_PO As String = ""
    Public Shared pF1_R62_SROK_C As String = ""
    Public Shared pF1_R62_SROK_PO As String = ""

    ''' <summary>
    ''' Hold the rows behind cmbBanks and cmbListInPartner so a combo index can be mapped back to an
    ''' ID. Because of the leading "&lt; все &gt;" item, combo index N corresponds to row N-1.
    ''' </summary>
    Private DS_Banks As New DataSet
    Private DS_InPartner As New DataSet
    ''' <summary>
    ''' Hidden combo used only to collect the distinct KVALK values before they are passed to
    ''' FillChkLstNameValw.
    ''' </summary>
    Private cmbKVALK_temp As New ComboBox

#End Region

#Region "    -   Form Procedures / Процедуры и функции формы"
    Private Sub FrmFilterPS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbBanks.Items.Clear()

        cmbBanks.Items.Add("< все >")
        Dim intRet As Integer = Read_Banks_DS(cmbBanks, DS_Banks)
        ' Index 0 is selected only when the reader returns 0. On any other result the combo is
        ' left without a forced selection.
        If intRet = 0 Then
            cmbBanks.SelectedIndex = 0
        End If

        ' Restores the saved bank by scanning the rows. For example, a saved BANK_ID that matches
        ' row 2 selects index 3. The loop does not stop at a match, so with duplicate IDs the last
        ' matching row wins.
        If pBANK_ID > 0 Then
            For I As Integer = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CInt(DS_Banks.Tables(0).Rows(I)("BANK_ID")) = pBANK_ID Then _
                    cmbBanks.SelectedIndex = I + 1
            Next
        End If

        cmbKodContract.Items.Clear()
        cmbKodContract.Items.Add("< все >")
        intRet = Vid_KontrRead(cmbKodContract, 0)
        If intRet = 0 Then
            cmbKodContract.SelectedIndex = 0
        End If
        ' FindString is a prefix search, so a saved "5" selects the first item whose text begins
        ' with 5; if none does, the combo gets index -1, i.e. no selection. Setting SelectedIndex
        ' here also raises cmbKodContract_SelectedIndexChanged, which enables or disables the term
        ' combos.
        If pKodContract.Trim.Length > 0 Then
            cmbKodContract.SelectedIndex = cmbKodContract.FindString(pKodContract)
        End If

        cmbListInPartner.Items.Clear()
        cmbListInPartner.Items.Add("< все >")
        intRet = Read_InPartner_DS(cmbListInPartner, DS_InPartner)
        If intRet = 0 Then
            cmbListInPartner.SelectedIndex = 0
        End If
        ' Same row-to-index mapping as for banks, with I+1 accounting for the "< все >" item.
        If pPARTNER_ID > 0 Then
            For I As Integer = 0 To DS_InPartner.Tables(0).Rows.Count - 1
                If CInt(DS_InPartner.Tables(0).Rows(I)("PARTNER_ID")) = pPARTNER_ID Then _
                    cmbListInPartner.SelectedIndex = I + 1
            Next
        End If

        If pD_PS_C.Trim.Length > 0 Then txtD_PS_C.Text = pD_PS_C
        If pD_PS_PO.Trim.Length > 0 Then txtD_PS_PO.Text = pD_PS_PO

        ' The KVALK choices come from values already loaded in the list grid. The checklist
        ' therefore offers only values present in the current list.
        cmbKVALK_temp.Items.Clear()
        ChkLstBoxKVALK.Items.Clear()
        intRet = Read_DS_GridPS(cmbKVALK_temp, "KVALK")
        intRet = FillChkLstNameValw(cmbKVALK_temp, ChkLstBoxKVALK)
        ' Everything below, including restoring sums, dates and the term combos, runs only if
        ' filling the checklist returned 0.
        If intRet = 0 Then
            ChkLstBoxKVALK.SelectedIndex = -1
            ' Checks are restored by matching item text, not index, because the item set depends
            ' on the current grid contents. For example, if the earlier list had A, B, C with B
            ' checked and the current one has B, C, item 0 (B) is checked. Saved items absent from
            ' the new list are simply not restored.
            If pChkLstBoxKVALK.CheckedIndices.Count <> 0 Then
                For I As Integer = 0 To pChkLstBoxKVALK.CheckedIndices.Count - 1
                    For J As Integer = 0 To ChkLstBoxKVALK.Items.Count - 1
                        If ChkLstBoxKVALK.Items(J) = _
                                pChkLstBoxKVALK.Items(pChkLstBoxKVALK.CheckedIndices(I)) Then
                            ChkLstBoxKVALK.SetItemChecked(J, True)
                            Exit For
                        End If
                    Next J
                Next I
            End If

            If pSUMK_C.Trim.Length > 0 Then txtSUMK_C.Text = pSUMK_C
            If pSUMK_PO.Trim.Length > 0 Then txtSUMK_PO.Text = pSUMK_PO

            If pD_END_C.Trim.Length > 0 Then txtD_END_C.Text = pD_END_C
            If pD_END_PO.Trim.Length > 0 Then txtD_END_PO.Text = pD_END_PO

            If pD_CLOSE_C.Trim.Length > 0 Then TxtD_CLOSE_C.Text = pD_CLOSE_C
            If pD_CLOSE_PO.Trim.Length > 0 Then TxtD_CLOSE_PO.Text = pD_CLOSE_PO

            If pD_PS_MOD_C.Trim.Length > 0 Then TxtD_PS_MOD_C.Text = pD_PS_MOD_C
            If pD_PS_MOD_PO.Trim.Length > 0 Then TxtD_PS_MOD_PO.Text = pD_PS_MOD_PO

            ' The term combos' items are rebuilt on every load before the saved text is assigned.
            cmbF1_R62_SROK_C.Items.Clear()
            cmbF1_R62_SROK_C.Items.Add("0000")
            cmbF1_R62_SROK_C.Items.Add("НДАН")
            cmbF1_R62_SROK_C.Items.Add("СВТР")
            cmbF1_R62_SROK_PO.Items.Clear()
            cmbF1_R62_SROK_PO.Items.Add("0000")
            cmbF1_R62_SROK_PO.Items.Add("НДАН")
            cmbF1_R62_SROK_PO.Items.Add("СВТР")
            If pF1_R62_SROK_C.Trim.Length > 0 Then cmbF1_R62_SROK_C.Text = pF1_R62_SROK_C
            If pF1_R62_SROK_PO.Trim.Length > 0 Then cmbF1_R62_SROK_PO.Text = pF1_R62_SROK_PO

        End If


    End Sub

    ''' <summary>
    ''' Nothing happens unless Check passes. On failure the form stays open with focus on the
    ''' offending field.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        If Check() Then
            Cursor.Current = Cursors.WaitCursor
            ' Repaints the form so the wait cursor appears before the grid reload starts.
            Me.Refresh()
            ' Runs before FrmListPS is touched, so the Shared fields already hold the new criteria
            ' when the list form is switched to the enhanced filter and reloaded.
            FillParameters()
            FrmListPS.intFiltr = 6
            FrmListPS.blnEnhFiltrOn = True
            ' The reload runs inside this handler, so the dialog closes only after it returns. The
            ' argument comes from VELVATIX.REFRESH.GetCurPS_ID.
            FrmListPS.Load_Grid(VELVATIX.REFRESH.GetCurPS_ID)

            Cursor.Current = Cursors.Default()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Converts control state back into the Shared fields. Index 0 ("&lt; все &gt;") or a negative
    ''' index yields 0 or an empty string, i.e. no restriction.
    ''' </summary>
    Private Sub FillParameters()
        ' SelectedIndex - 1 undoes the "< все >" offset; for example, combo index 3 reads row 2.
        If cmbBanks.SelectedIndex > 0 Then
            pBANK_ID = CInt(DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID"))
        Else
            pBANK_ID = 0
        End If

        If cmbKodContract.SelectedIndex > 0 Then
            ' Only the leading character of the item text is kept; for example, an item starting
            ' with "5" stores "5".
            pKodContract = Mid(cmbKodContract.Text, 1, 1)
        Else
            pKodContract = ""
        End If

        If cmbListInPartner.SelectedIndex > 0 Then
            pPARTNER_ID = CInt(DS_InPartner.Tables(0).Rows(cmbListInPartner.SelectedIndex - 1).Item("PARTNER_ID"))
        Else
            pPARTNER_ID = 0
        End If

        pD_PS_C = txtD_PS_C.Text.Trim
        pD_PS_PO = txtD_PS_PO.Text.Trim

        ' Stores a reference, not a copy: the Shared field now points at this form's checklist
        ' control.
        pChkLstBoxKVALK = ChkLstBoxKVALK

        pSUMK_C = txtSUMK_C.Text.Trim
        pSUMK_PO = txtSUMK_PO.Text.Trim

        pD_END_C = txtD_END_C.Text.Trim
        pD_END_PO = txtD_END_PO.Text.Trim

        pD_CLOSE_C = TxtD_CLOSE_C.Text.Trim
        pD_CLOSE_PO = TxtD_CLOSE_PO.Text.Trim

        pD_PS_MOD_C = TxtD_PS_MOD_C.Text.Trim
        pD_PS_MOD_PO = TxtD_PS_MOD_PO.Text.Trim

        ' The term combos are read even when disabled, so a value entered before a kind starting
        ' with 5 or 6 was chosen is still saved.
        pF1_R62_SROK_C = cmbF1_R62_SROK_C.Text.Trim
        pF1_R62_SROK_PO = cmbF1_R62_SROK_PO.Text.Trim

    End Sub

    ''' <summary>
    ''' Returns True only if every from/to pair with both bounds filled is in order. A pair with an
    ''' empty bound is not compared. Checking stops at the first bad pair, which beeps, shows a
    ''' message and focuses that pair's lower bound.
    ''' </summary>
    Private Function Check() As Boolean

        ' Set first so that each Exit Function below returns False.
        Check = False

        If txtD_PS_C.Text.Trim.Length <> 0 And _
            txtD_PS_PO.Text.Trim.Length <> 0 Then
            ' Dates are compared through the values returned by FormatDateForEqual, not as typed
            ' text.
            If FormatDateForEqual(txtD_PS_C.Text) > _
                FormatDateForEqual(txtD_PS_PO.Text) Then
                Beep() : MsgBox("Неверный диапазон дат.", _
                        MsgBoxStyle.Exclamation, Me.Text)
                txtD_PS_C.Focus()
                Exit Function
            End If
        End If

        If txtSUMK_C.Text.Trim.Length <> 0 And _
            txtSUMK_PO.Text.Trim.Length <> 0 Then
            ' Sums are compared numerically via CDbl, so "900" against "1000" passes, even though
            ' as strings it would not.
            If CDbl(txtSUMK_C.Text) > CDbl(txtSUMK_PO.Text) Then
                Beep() : MsgBox("Неверный диапазон сумм.", _
                        MsgBoxStyle.Exclamation, Me.Text)
                txtSUMK_C.Focus()
                Exit Function
            End If
        End If

        If txtD_END_C.Text.Trim.Length <> 0 And _
            txtD_END_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(txtD_END_C.Text) > _
                FormatDateForEqual(txtD_END_PO.Text) Then
                Beep() : MsgBox("Неверный диапазон дат.", _
                        MsgBoxStyle.Exclamation, Me.Text)
                txtD_END_C.Focus()
                Exit Function
            End If
        End If

        If TxtD_CLOSE_C.Text.Trim.Length <> 0 And _
            TxtD_CLOSE_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(TxtD_CLOSE_C.Text) > _
                FormatDateForEqual(TxtD_CLOSE_PO.Text) Then
                Beep() : MsgBox("Неверный диапазон дат.", _
                        MsgBoxStyle.Exclamation, Me.Text)
                TxtD_CLOSE_C.Focus()
                Exit Function
            End If
        End If

        If TxtD_PS_MOD_C.Text.Trim.Length <> 0 And _
            TxtD_PS_MOD_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(TxtD_PS_MOD_C.Text) > _
                FormatDateForEqual(TxtD_PS_MOD_PO.Text) Then
                Beep() : MsgBox("Неверный диапазон дат.", _
                        MsgBoxStyle.Exclamation, Me.Text)
                TxtD_PS_MOD_C.Focus()
                Exit Function
            End If
        End If

        If cmbF1_R62_SROK_C.Text.Trim.Length <> 0 And _
            cmbF1_R62_SROK_PO.Text.Trim.Length <> 0 Then
            ' Terms are compared as strings, which orders numeric codes correctly only because
            ' LostFocus pads them to four digits. For example, "0012" < "0100", whereas unpadded
            ' "12" > "100".
            If cmbF1_R62_SROK_C.Text.Trim > cmbF1_R62_SROK_PO.Text.Trim Then
                Beep() : MsgBox("Неверный диапазон сроков.", _
                        MsgBoxStyle.Exclamation, Me.Text)
                cmbF1_R62_SROK_C.Focus()
                Exit Function
            End If
        End If


        Check = True

    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Carriage returns that reach the form's KeyPress are marked handled. Moving between fields on
    ''' Enter is done by the KeyDown handlers.
    ''' </summary>
    Private Sub FrmFilterPS_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If CStr(e.KeyChar) = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus along a fixed chain: cmbBanks, cmbKodContract, cmbListInPartner, the D_PS
    ''' pair, ChkLstBoxKVALK, the SUMK pair, the D_END pair, the D_CLOSE pair, the D_PS_MOD pair,
    ''' the term pair, then back to cmbBanks.
    ''' </summary>
    Private Sub txtD_PS_C_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtD_PS_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtD_PS_PO.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each range box filters characters as they are typed (TextChanged) and normalizes its content
    ''' when focus leaves (LostFocus), using the Common helpers. The same pairing repeats for every
    ''' date and sum box below.
    ''' </summary>
    Private Sub txtD_PS_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_PS_C.LostFocus
        FormatInputDate(txtD_PS_C)
    End Sub

    Private Sub txtD_PS_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_PS_C.TextChanged
        Common.FiltrInputDate(txtD_PS_C)
    End Sub

    Private Sub txtD_PS_PO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtD_PS_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            ChkLstBoxKVALK.Focus()
        End If
    End Sub

    Private Sub txtD_PS_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_PS_PO.LostFocus
        FormatInputDate(txtD_PS_PO)
    End Sub

    Private Sub txtD_PS_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_PS_PO.TextChanged
        Common.FiltrInputDate(txtD_PS_PO)
    End Sub

    Private Sub txtD_END_C_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtD_END_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtD_END_PO.Focus()
        End If
    End Sub

    Private Sub txtD_END_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_END_C.LostFocus
        FormatInputDate(txtD_END_C)
    End Sub

    Private Sub txtD_END_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_END_C.TextChanged
        Common.FiltrInputDate(txtD_END_C)
    End Sub

    Private Sub txtSUMK_C_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSUMK_PO.Focus()
        End If
    End Sub

    Private Sub txtSUMK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_C.LostFocus
        FormatInputSum(txtSUMK_C)
    End Sub

    Private Sub txtSUMK_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_C.TextChanged
        Common.FiltrInputSum(txtSUMK_C)
    End Sub

    Private Sub txtSUMK_PO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtD_END_C.Focus()
        End If
    End Sub

    Private Sub txtSUMK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.LostFocus
        FormatInputSum(txtSUMK_PO)
    End Sub

    Private Sub txtSUMK_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.TextChanged
        Common.FiltrInputSum(txtSUMK_PO)
    End Sub

    Private Sub txtD_END_PO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtD_END_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtD_CLOSE_C.Focus()
        End If
    End Sub

    Private Sub txtD_END_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_END_PO.LostFocus
        FormatInputDate(txtD_END_PO)
    End Sub

    Private Sub txtD_END_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD_END_PO.TextChanged
        Common.FiltrInputDate(txtD_END_PO)
    End Sub

    ''' <summary>
    ''' Resets only the controls; the Shared fields keep the previous criteria until the filter
    ''' button is pressed. Closing after Clear therefore leaves the old filter for the next opening.
    ''' Setting cmbKodContract to index 0 also re-enables the term combos through
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        cmbBanks.SelectedIndex = 0
        cmbKodContract.SelectedIndex = 0
        cmbListInPartner.SelectedIndex = 0

        txtD_PS_C.Text = ""
        txtD_PS_PO.Text = ""
        ChkLstBoxUnSelectAll(ChkLstBoxKVALK)
        txtSUMK_C.Text = ""
        txtSUMK_PO.Text = ""
        txtD_END_C.Text = ""
        txtD_END_PO.Text = ""
        TxtD_CLOSE_C.Text = ""
        TxtD_CLOSE_PO.Text = ""
        TxtD_PS_MOD_C.Text = ""
        TxtD_PS_MOD_PO.Text = ""
        cmbF1_R62_SROK_C.Text = ""
        cmbF1_R62_SROK_PO.Text = ""

    End Sub

    Private Sub ChkLstBoxKVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxKVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtSUMK_C.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Appends to toFill each distinct non-null value of column NameColumn from
    ''' FrmListPS.DS_GridPS.Tables(0), in first-seen order; for example, values A, B, A, DBNull give
    ''' items A, B. toFill is late-bound, so it must expose FindStringExact and Items, as a ComboBox
    ''' does. Returns 0, or 16 after showing an error if anything throws.
    ''' </summary>
    Private Function Read_DS_GridPS(ByRef toFill As Object, ByVal NameColumn As String) As Integer
        Read_DS_GridPS = 0

        Try
            Dim I, X As Integer
            For I = 0 To FrmListPS.DS_GridPS.Tables(0).Rows.Count - 1
                ' X starts at 0, so a DBNull row looks like a value already listed and is skipped.
                ' Only FindStringExact's -1, meaning not yet listed, leads to an Add.
                X = 0
                If Not IsDBNull(FrmListPS.DS_GridPS.Tables(0).Rows(I).Item(NameColumn)) Then
                    X = toFill.FindStringExact(FrmListPS.DS_GridPS.Tables(0).Rows(I).Item(NameColumn).ToString)
                End If
                If X < 0 Then
                    toFill.Items.Add(FrmListPS.DS_GridPS.Tables(0).Rows(I).Item(NameColumn).ToString)
                End If
            Next

        Catch ex As Exception
            Read_DS_GridPS = 16
            MsgError("Ошибка чтения информации из списочной формы Паспорта сделок." & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")

        Finally
            ' The shared connection gConString is closed on every exit, although nothing in this
            ' method opens it.
            gConString.Close()
        End Try

    End Function

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbKodContract.Focus()
        End If
    End Sub

    Private Sub cmbKodContract_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbListInPartner.Focus()
        End If
    End Sub

    Private Sub cmbListInPartner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbListInPartner.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtD_PS_C.Focus()
        End If
    End Sub

    Private Sub TxtD_CLOSE_C_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtD_CLOSE_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtD_CLOSE_PO.Focus()
        End If
    End Sub

    Private Sub TxtD_CLOSE_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD_CLOSE_C.LostFocus
        FormatInputDate(TxtD_CLOSE_C)
    End Sub

    Private Sub TxtD_CLOSE_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD_CLOSE_C.TextChanged
        Common.FiltrInputDate(TxtD_CLOSE_C)
    End Sub

    Private Sub TxtD_CLOSE_PO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtD_CLOSE_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtD_PS_MOD_C.Focus()
        End If
    End Sub

    Private Sub TxtD_CLOSE_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD_CLOSE_PO.LostFocus
        FormatInputDate(TxtD_CLOSE_PO)
    End Sub

    Private Sub TxtD_CLOSE_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD_CLOSE_PO.TextChanged
        Common.FiltrInputDate(TxtD_CLOSE_PO)
    End Sub

    Private Sub TxtD_PS_MOD_C_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtD_PS_MOD_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtD_PS_MOD_PO.Focus()
        End If
    End Sub

    Private Sub TxtD_PS_MOD_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD_PS_MOD_C.LostFocus
        FormatInputDate(TxtD_PS_MOD_C)
    End Sub

    Private Sub TxtD_PS_MOD_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD_PS_MOD_C.TextChanged
        Common.FiltrInputDate(TxtD_PS_MOD_C)
    End Sub

    ''' <summary>
    ''' The term combos may be disabled by cmbKodContract_SelectedIndexChanged. A disabled control
    ''' cannot take focus, so Enter then wraps straight to cmbBanks.
    ''' </summary>
    Private Sub TxtD_PS_MOD_PO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtD_PS_MOD_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            If cmbF1_R62_SROK_C.Enabled Then
                cmbF1_R62_SROK_C.Focus()
            Else
                cmbBanks.Focus()
            End If
        End If
    End Sub

    Private Sub TxtD_PS_MOD_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD_PS_MOD_PO.LostFocus
        FormatInputDate(TxtD_PS_MOD_PO)
    End Sub

    Private Sub TxtD_PS_MOD_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtD_PS_MOD_PO.TextChanged
        Common.FiltrInputDate(TxtD_PS_MOD_PO)
    End Sub

    Private Sub cmbF1_R62_SROK_C_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbF1_R62_SROK_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbF1_R62_SROK_PO.Focus()
        End If
    End Sub

    Private Sub cmbF1_R62_SROK_PO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbF1_R62_SROK_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            cmbBanks.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Re-enables both term combos first, then disables them when the selected contract kind's text
    ''' starts with 5 or 6. Index 0 ("&lt; все &gt;") or no selection leaves them enabled.
    ''' </summary>
    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        cmbF1_R62_SROK_C.Enabled = True
        cmbF1_R62_SROK_PO.Enabled = True
        If cmbKodContract.SelectedIndex > 0 Then
            If cmbKodContract.Text.Substring(0, 1) = "5" Or cmbKodContract.Text.Substring(0, 1) = "6" Then
                cmbF1_R62_SROK_C.Enabled = False
                cmbF1_R62_SROK_PO.Enabled = False
            End If
        End If
    End Sub

    Private Sub cmbF1_R62_SROK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbF1_R62_SROK_C.LostFocus

        ' Left-pads a 1-3 character term with zeros so the string comparison in Check orders it
        ' correctly; for example, "7" becomes "0007". Empty text and texts of four or more
        ' characters are left as they are.
        If cmbF1_R62_SROK_C.Text.Trim.Length > 0 And cmbF1_R62_SROK_C.Text.Trim.Length < 4 Then
            cmbF1_R62_SROK_C.Text = cmbF1_R62_SROK_C.Text.PadLeft(4, "0"c)
        End If

    End Sub

    Private Sub cmbF1_R62_SROK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbF1_R62_SROK_PO.LostFocus

        ' Same zero-padding for the upper bound, keeping both bounds the same width for the
        ' comparison in Check.
        If cmbF1_R62_SROK_PO.Text.Trim.Length > 0 And cmbF1_R62_SROK_PO.Text.Trim.Length < 4 Then
            cmbF1_R62_SROK_PO.Text = cmbF1_R62_SROK_PO.Text.PadLeft(4, "0"c)
        End If

    End Sub

#End Region

End Class
End Namespace
