' A filter dialog for the FrmSPR_CONFIRM grid. On load it fills the bank combo and preselects the
' bank that VK.DefBANK_ID_For_PS returns for the current PS. It writes the last applied bounds
' back into the text boxes from the Shared fields, then rebuilds the KODD, VALP and VALK checked
' lists from the grid's DataSet and rechecks earlier choices. Pressing Filter validates every
' from/to pair, copies the inputs into the Shared fields and switches FrmSPR_CONFIRM to extended
' filter mode 2. It then reloads that grid and closes. Enter moves focus through the fields in a
' fixed cycle.
Imports Microsoft.VisualBasic

Namespace LANMERIA
Public Class FrmFiltrSPR_CONFIRM
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' BANK_ID of the chosen bank as stored by FillParameters; 0 when the "&lt; все &gt;" entry is
    ''' selected.
    ''' </summary>
    Public Shared pBANK_ID As Integer
    ''' <summary>
    ''' These date bounds, like the sum bounds below, are Shared, so the last applied filter
    ''' outlives the dialog and is written back on the next load; an empty string means that bound
    ''' was not set.
    ''' </summary>
    Public Shared pDPRED_C As String = ""
    Public Shared pDPRED_PO As String = ""
    Public Shared pDPRED_BANK_C As String = ""
    Public Shared pDPRED_BANK_PO As String = ""
    Public Shared pDDOC_C As String = ""
    Public Shared pDDOC_PO As String = ""
    ''' <summary>
    ''' Until the first FillParameters these are blank list boxes with no checks, so the Make
    ''' routines return early; afterwards they hold the checked list boxes of the dialog that
    ''' applied the filter.
    ''' </summary>
    Public Shared pChkLstBoxKODD As New CheckedListBox
    Public Shared pChkLstBoxVALP As New CheckedListBox
    Public Shared pChkLstBoxVALK As New CheckedListBox
    Public Shared pSUMP_C As String = ""
    Public Shared pSUMP_PO As String = ""
    Public Shared pSUMK_C As String = ""
    Public Shared pSUMK_PO As String = ""

    ''' <summary>
    ''' Bank rows read by VK.Read_Banks_DS; the code maps row i to combo index i + 1 because index 0
    ''' is the "&lt; все &gt;" entry.
    ''' </summary>
    Private DS_Banks As New DataSet
    ''' <summary>
    ''' Never shown; these collect duplicate-free VALP and VALK values that VK.FillChkLstNameValw
    ''' then moves into the checked lists.
    ''' </summary>
    Private cmbVALP_temp As New ComboBox
    Private cmbVALK_temp As New ComboBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Order matters: the bank list and its selection come first, then the stored date bounds, then
    ''' the three lists are rebuilt from grid data before earlier checks are reapplied, then the sum
    ''' bounds.
    ''' </summary>
    Private Sub FrmFiltrSPR_CONFIRM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim k As Integer
        Dim tmp_ID As Integer

        Me.cmbBanks.Enabled = False
        Me.cmbBanks.Items.Clear()
        ' Index 0 is the all-banks entry, so bank rows start at index 1.
        Me.cmbBanks.Items.Add("< все >")

        k = VK.Read_Banks_DS(cmbBanks, DS_Banks)
        ' When Read_Banks_DS returns 0 the all-banks entry becomes the default, which the loop
        ' below may replace.
        If k = 0 Then Me.cmbBanks.SelectedIndex = 0

        ' Because of Or True the block runs on every load, whatever pBANK_ID holds, so the bank
        ' resolved for the current PS is what gets preselected.
        If (pBANK_ID > 0) Or True Then
            '* * * ВЫЧИСЛЯЕМ УПОЛНОМОЧЕННЫЙ БАНК ПО ИДЕНТИФИКАТОРУ ТЕКУЩЕГО ПС
            tmp_ID = VK.DefBANK_ID_For_PS(REFRESH.GetCurPS_ID_From_Cmb)
            ' Example: if the resolved ID sits in row 2, SelectedIndex becomes 3; if no row
            ' matches, the earlier selection stays.
            For i = 0 To DS_Banks.Tables(0).Rows.Count - 1
                If CInt(DS_Banks.Tables(0).Rows(i).Item("BANK_ID")) = tmp_ID Then
                    Me.cmbBanks.SelectedIndex = i + 1
                End If
            Next i
        End If

        ' A blank stored bound leaves the text box as it is instead of overwriting it.
        If pDPRED_C.Trim.Length > 0 Then Me.txtDPRED_C.Text = pDPRED_C
        If pDPRED_PO.Trim.Length > 0 Then Me.txtDPRED_PO.Text = pDPRED_PO
        If pDPRED_BANK_C.Trim.Length > 0 Then Me.txtDPRED_BANK_C.Text = pDPRED_BANK_C
        If pDPRED_BANK_PO.Trim.Length > 0 Then Me.txtDPRED_BANK_PO.Text = pDPRED_BANK_PO

        If pDDOC_C.Trim.Length > 0 Then Me.txtDDOC_C.Text = pDDOC_C
        If pDDOC_PO.Trim.Length > 0 Then Me.txtDDOC_PO.Text = pDDOC_PO


        ' Clearing first keeps a repeated load from appending values twice, since the reader only
        ' skips values already present in the target.
        ChkLstBoxKODD.Items.Clear()
        ChkLstBoxVALP.Items.Clear()
        ChkLstBoxVALK.Items.Clear()
        cmbVALP_temp.Items.Clear()
        cmbVALK_temp.Items.Clear()

        ' On a False result KODD may hold values added before the failure, while VALP and VALK
        ' stay empty because they are filled only inside MakeChkLstBoxVALP and MakeChkLstBoxVALK.
        If Read_DS_To_Obj_by_NameColumn(FrmSPR_CONFIRM.DS_SPR_Grid, ChkLstBoxKODD, "KODD", cmbVALP_temp, "VALP", cmbVALK_temp, "VALK") Then
            MakeChkLstBoxKODD()
            MakeChkLstBoxVALP()
            MakeChkLstBoxVALK()
        End If

        If pSUMP_C.Trim.Length > 0 Then Me.txtSUMP_C.Text = pSUMP_C
        If pSUMP_PO.Trim.Length > 0 Then Me.txtSUMP_PO.Text = pSUMP_PO
        If pSUMK_C.Trim.Length > 0 Then Me.txtSUMK_C.Text = pSUMK_C
        If pSUMK_PO.Trim.Length > 0 Then Me.txtSUMK_PO.Text = pSUMK_PO

    End Sub

    ''' <summary>
    ''' Collects the distinct non-null values of up to three columns of the first table into three
    ''' list-like controls, called late-bound through FindStringExact and Items.Add. Returns True
    ''' unless the DataSet is missing, has no tables, or reading throws.
    ''' </summary>
    Private Function Read_DS_To_Obj_by_NameColumn(ByRef pDS As DataSet, _
                                                  ByRef pObj1 As Object, ByVal pNameColumn1 As String, _
                                                  ByRef pObj2 As Object, ByVal pNameColumn2 As String, _
                                                  ByRef pObj3 As Object, ByVal pNameColumn3 As String) As Boolean

        Dim i As Integer            '* * индекс
        Dim tmp As Integer          '* * Для буферизации промежуточных значений

        ' With no DataSet or no tables nothing is read and False is returned; otherwise only
        ' Tables(0) is used.
        If (IsNothing(pDS)) OrElse (pDS.Tables.Count <= 0) Then
            Read_DS_To_Obj_by_NameColumn = False
            Exit Function
        End If
        ' Assumed successful; only the Catch below turns the result to False.
        Read_DS_To_Obj_by_NameColumn = True
        Try
            For i = 0 To pDS.Tables(0).Rows.Count - 1

                ' tmp is reset to 0 so a DBNull cell, which skips the lookup, does not look absent
                ' (FindStringExact gives -1 only then) and adds nothing. Example: values A, B, A,
                ' DBNull give the items A and B.
                tmp = 0
                If Not IsDBNull(pDS.Tables(0).Rows(i).Item(pNameColumn1)) Then _
                    tmp = pObj1.FindStringExact(pDS.Tables(0).Rows(i).Item(pNameColumn1).ToString)
                If tmp < 0 Then pObj1.Items.Add(pDS.Tables(0).Rows(i).Item(pNameColumn1).ToString)

                ' An empty second or third column name switches that collector off.
                If pNameColumn2.Trim.Length > 0 Then
                    tmp = 0
                    If Not IsDBNull(pDS.Tables(0).Rows(i).Item(pNameColumn2)) Then _
                        tmp = pObj2.FindStringExact(pDS.Tables(0).Rows(i).Item(pNameColumn2).ToString)
                    If tmp < 0 Then
                        pObj2.Items.Add(pDS.Tables(0).Rows(i).Item(pNameColumn2).ToString)

                    End If
                End If

                If pNameColumn3.Trim.Length > 0 Then
                    tmp = 0
                    If Not IsDBNull(pDS.Tables(0).Rows(i).Item(pNameColumn3)) Then _
                        tmp = pObj3.FindStringExact(pDS.Tables(0).Rows(i).Item(pNameColumn3).ToString)
                    If tmp < 0 Then
                        pObj3.Items.Add(pDS.Tables(0).Rows(i).Item(pNameColumn3).ToString)
                    End If
                End If

            Next i
        Catch ex As Exception
            ' Items added before the exception stay in the targets.
            Read_DS_To_Obj_by_NameColumn = False
            MsgError("Ошибка чтения информации в процедуре Read_DS_To_Cmb_by_NameColumn." & vbNewLine & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            ' [GLOBAL].gConString is closed on every exit through the Try, whether reading
            ' succeeded or failed.
            [GLOBAL].gConString.Close()
        End Try

    End Function

    ''' <summary>
    ''' Rechecks, in the freshly loaded KODD list, every item that was checked in the stored list
    ''' box, matching by item value rather than by index.
    ''' </summary>
    Private Sub MakeChkLstBoxKODD()
        Dim i, j As Integer

        ' Clears only the selection highlight; check marks are set below.
        ChkLstBoxKODD.SelectedIndex = -1
        If pChkLstBoxKODD.CheckedIndices.Count = 0 Then Exit Sub

        For i = 0 To pChkLstBoxKODD.CheckedIndices.Count - 1
            For j = 0 To ChkLstBoxKODD.Items.Count - 1
                ' Late-bound = on the items compares their values, and Exit For stops at the first
                ' match; the reader adds each value once, so that match is the only one.
                If ChkLstBoxKODD.Items(j) = pChkLstBoxKODD.Items(pChkLstBoxKODD.CheckedIndices(i)) Then
                    ChkLstBoxKODD.SetItemChecked(j, True)
                    Exit For
                End If
            Next j
        Next i
    End Sub
    ''' <summary>
    ''' Fills the VALP checked list from its collector combo, then rechecks the values that were
    ''' checked in the stored list box.
    ''' </summary>
    Private Sub MakeChkLstBoxVALP()
        Dim i, j As Integer

        ' Earlier checks are restored only when FillChkLstNameValw returns 0; any other result
        ' skips the restore.
        If VK.FillChkLstNameValw(cmbVALP_temp, ChkLstBoxVALP) = 0 Then
            ChkLstBoxVALP.SelectedIndex = -1
            If pChkLstBoxVALP.CheckedIndices.Count = 0 Then Exit Sub

            For i = 0 To pChkLstBoxVALP.CheckedIndices.Count - 1
                For j = 0 To ChkLstBoxVALP.Items.Count - 1
                    If ChkLstBoxVALP.Items(j) = pChkLstBoxVALP.Items(pChkLstBoxVALP.CheckedIndices(i)) Then
                        ChkLstBoxVALP.SetItemChecked(j, True)
                        Exit For
                    End If
                Next j
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Same steps as MakeChkLstBoxVALP, for the VALK collector and stored list.
    ''' </summary>
    Private Sub MakeChkLstBoxVALK()
        Dim i, j As Integer

        If VK.FillChkLstNameValw(cmbVALK_temp, ChkLstBoxVALK) = 0 Then
            ChkLstBoxVALK.SelectedIndex = -1
            If pChkLstBoxVALK.CheckedIndices.Count = 0 Then Exit Sub

            For i = 0 To pChkLstBoxVALK.CheckedIndices.Count - 1
                For j = 0 To ChkLstBoxVALK.Items.Count - 1
                    If ChkLstBoxVALK.Items(j) = pChkLstBoxVALK.Items(pChkLstBoxVALK.CheckedIndices(i)) Then
                        ChkLstBoxVALK.SetItemChecked(j, True)
                        Exit For
                    End If
                Next j
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Nothing is stored or reloaded unless every range passes Check.
    ''' </summary>
    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click

        If Check() = False Then Exit Sub

        FillParameters()            '* * Копируем параметры фильтрации в Public - переменные
        ' The Shared fields and both mode flags are set before Load_Grid is called with the
        ' current SPR_CONFIRM ID, NPP and PS ID; the dialog closes after the reload returns.
        FrmSPR_CONFIRM.intFiltr = 2         '* * Устанавливаем режим расширенного фильтра
        FrmSPR_CONFIRM.blnEnhFiltrOn = True
        FrmSPR_CONFIRM.Load_Grid(REFRESH.GetCurSPR_CONFIRM_ID, REFRESH.GetCurSPR_CONFIRM_NPP, REFRESH.GetCurSPR_CONFIRM_PS_ID)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Copies the dialog's inputs into the Shared fields; it runs only from btnFilter_Click, after
    ''' Check has passed.
    ''' </summary>
    Private Sub FillParameters()

        '* * * ЗАПОЛНЯЕМ Public - ПЕРЕМЕННЫЕ ЗНАЧЕНИЯМИ ПАРАМЕТРОВ ФИЛЬТРАЦИИ

        If Me.cmbBanks.SelectedIndex > 0 Then
            ' Example: SelectedIndex 3 maps to row 2 of DS_Banks; index 0 gives 0, meaning all
            ' banks.
            pBANK_ID = CInt(DS_Banks.Tables(0).Rows(Me.cmbBanks.SelectedIndex - 1).Item("BANK_ID"))
        Else
            pBANK_ID = 0
        End If


        pDPRED_C = Me.txtDPRED_C.Text.Trim
        pDPRED_PO = Me.txtDPRED_PO.Text.Trim

        pDPRED_BANK_C = Me.txtDPRED_BANK_C.Text.Trim
        pDPRED_BANK_PO = Me.txtDPRED_BANK_PO.Text.Trim

        pDDOC_C = Me.txtDDOC_C.Text.Trim
        pDDOC_PO = Me.txtDDOC_PO.Text.Trim

        ' The controls themselves are stored, not copies of their items, so the next load reads
        ' the check marks from these same list boxes.
        pChkLstBoxKODD = Me.ChkLstBoxKODD
        pChkLstBoxVALP = Me.ChkLstBoxVALP
        pChkLstBoxVALK = Me.ChkLstBoxVALK

        pSUMP_C = Me.txtSUMP_C.Text.Trim
        pSUMP_PO = Me.txtSUMP_PO.Text.Trim

        pSUMK_C = Me.txtSUMK_C.Text.Trim
        pSUMK_PO = Me.txtSUMK_PO.Text.Trim

    End Sub

    ''' <summary>
    ''' Checks each from/to pair only when both boxes are filled; the first reversed pair beeps,
    ''' shows a message, focuses its start box and returns False, since the result stays False until
    ''' the end.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        ' Date bounds are compared through the values FormatDateForEqual returns, so their order
        ' depends on that helper's output.
        If Me.txtDPRED_C.Text.Trim.Length <> 0 And Me.txtDPRED_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(Me.txtDPRED_C.Text) > FormatDateForEqual(Me.txtDPRED_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, Me.Text)
                Me.txtDPRED_C.Focus()
                Exit Function
            End If
        End If
        If Me.txtDPRED_BANK_C.Text.Trim.Length <> 0 And Me.txtDPRED_BANK_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(Me.txtDPRED_BANK_C.Text) > FormatDateForEqual(Me.txtDPRED_BANK_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, Me.Text)
                Me.txtDPRED_BANK_C.Focus()
                Exit Function
            End If
        End If
        If Me.txtDDOC_C.Text.Trim.Length <> 0 And Me.txtDDOC_PO.Text.Trim.Length <> 0 Then
            If FormatDateForEqual(Me.txtDDOC_C.Text) > FormatDateForEqual(Me.txtDDOC_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, Me.Text)
                Me.txtDDOC_C.Focus()
                Exit Function
            End If
        End If
        ' Sums are compared numerically after CDbl: a start of 500 and an end of 100 is rejected,
        ' while equal bounds pass because only a strictly larger start fails.
        If Me.txtSUMP_C.Text.Trim.Length <> 0 And Me.txtSUMP_PO.Text.Trim.Length <> 0 Then
            If CDbl(Me.txtSUMP_C.Text) > CDbl(Me.txtSUMP_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон сумм.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, Me.Text)
                Me.txtSUMP_C.Focus()
                Exit Function
            End If
        End If
        If Me.txtSUMK_C.Text.Trim.Length <> 0 And Me.txtSUMK_PO.Text.Trim.Length <> 0 Then
            If CDbl(Me.txtSUMK_C.Text) > CDbl(Me.txtSUMK_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон сумм.", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, Me.Text)
                Me.txtSUMK_C.Focus()
                Exit Function
            End If
        End If
        Check = True
    End Function

    ''' <summary>
    ''' Closes without calling FillParameters, so the stored filter and the grid are left unchanged.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Swallows the Enter character at form level so it produces no input; focus moves are done in
    ''' the KeyDown handlers.
    ''' </summary>
    Private Sub FrmFiltrSPR_CONFIRM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Enter moves through the fields in a cycle: the six date boxes, then the three lists, then
    ''' the four sum boxes, and from the last sum box back to the first date box.
    ''' </summary>
    Private Sub txtDPRED_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtDPRED_PO.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each date box runs FiltrInputDate on every text change and FormatInputDate when it loses
    ''' focus; all six use the same pair of helpers.
    ''' </summary>
    Private Sub txtDPRED_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_C.LostFocus
        FormatInputDate(Me.txtDPRED_C)
    End Sub

    Private Sub txtDPRED_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_C.TextChanged
        FiltrInputDate(Me.txtDPRED_C)
    End Sub

    Private Sub txtDPRED_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtDPRED_BANK_C.Focus()
        End If
    End Sub

    Private Sub txtDPRED_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_PO.LostFocus
        FormatInputDate(txtDPRED_PO)
    End Sub

    Private Sub txtDPRED_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_PO.TextChanged
        FiltrInputDate(txtDPRED_PO)
    End Sub

    Private Sub txtDPRED_BANK_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_BANK_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtDPRED_BANK_PO.Focus()
        End If
    End Sub

    Private Sub txtDPRED_BANK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_C.LostFocus
        FormatInputDate(txtDPRED_BANK_C)
    End Sub

    Private Sub txtDPRED_BANK_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_C.TextChanged
        FiltrInputDate(txtDPRED_BANK_C)
    End Sub

    Private Sub txtDDOC_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDOC_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtDDOC_PO.Focus()
        End If
    End Sub

    Private Sub txtDDOC_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_C.LostFocus
        FormatInputDate(txtDDOC_C)
    End Sub

    Private Sub txtDDOC_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_C.TextChanged
        FiltrInputDate(txtDDOC_C)
    End Sub

    Private Sub txtDDOC_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDDOC_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Here the cycle leaves the date boxes for the checked lists.
            Me.ChkLstBoxKODD.Focus()
        End If
    End Sub

    Private Sub txtDDOC_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_PO.LostFocus
        FormatInputDate(txtDDOC_PO)
    End Sub

    Private Sub txtDDOC_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDDOC_PO.TextChanged
        FiltrInputDate(txtDDOC_PO)
    End Sub

    Private Sub txtDPRED_BANK_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDPRED_BANK_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtDDOC_C.Focus()
        End If
    End Sub

    Private Sub txtDPRED_BANK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_PO.LostFocus
        FormatInputDate(txtDPRED_BANK_PO)
    End Sub

    Private Sub txtDPRED_BANK_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDPRED_BANK_PO.TextChanged
        FiltrInputDate(txtDPRED_BANK_PO)
    End Sub


    ''' <summary>
    ''' The date boxes also swallow the Enter character, so KeyDown can move focus without the key
    ''' adding text to the box.
    ''' </summary>
    Private Sub txtDPRED_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_C.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    Private Sub txtDPRED_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_PO.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    Private Sub txtDPRED_BANK_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_BANK_C.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    Private Sub txtDPRED_BANK_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDPRED_BANK_PO.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    Private Sub txtDDOC_C_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOC_C.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    Private Sub txtDDOC_PO_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDDOC_PO.KeyPress
        If e.KeyChar = vbCr Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Resets the controls only; the Shared fields keep the last applied filter until Filter is
    ''' pressed, so closing after Clear leaves the grid filter unchanged.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click


        ' Index 0 is the "< все >" entry.
        Me.cmbBanks.SelectedIndex = 0

        VK.ChkLstBoxUnSelectAll(Me.ChkLstBoxKODD)
        VK.ChkLstBoxUnSelectAll(Me.ChkLstBoxVALP)
        VK.ChkLstBoxUnSelectAll(Me.ChkLstBoxVALK)

        Me.txtDPRED_C.Text = ""
        Me.txtDPRED_PO.Text = ""
        Me.txtDPRED_BANK_C.Text = ""
        Me.txtDPRED_BANK_PO.Text = ""
        Me.txtDDOC_C.Text = ""
        Me.txtDDOC_PO.Text = ""

        Me.txtSUMP_C.Text = ""
        Me.txtSUMP_PO.Text = ""
        Me.txtSUMK_C.Text = ""
        Me.txtSUMK_PO.Text = ""

    End Sub

    Private Sub ChkLstBoxKODD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxKODD.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ChkLstBoxVALP.Focus()
        End If
    End Sub

    Private Sub ChkLstBoxVALP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxVALP.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.ChkLstBoxVALK.Focus()
        End If
    End Sub

    Private Sub ChkLstBoxVALK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkLstBoxVALK.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Here the cycle leaves the checked lists for the sum boxes.
            Me.txtSUMP_C.Focus()
        End If
    End Sub

    Private Sub txtSUMP_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMP_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtSUMP_PO.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each sum box runs FiltrInputSum on every text change and FormatInputSum when it loses focus,
    ''' the sum counterparts of the date helpers.
    ''' </summary>
    Private Sub txtSUMP_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_C.LostFocus
        FormatInputSum(txtSUMP_C)
    End Sub

    Private Sub txtSUMP_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_C.TextChanged
        FiltrInputSum(txtSUMP_C)
    End Sub

    Private Sub txtSUMP_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMP_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtSUMK_C.Focus()
        End If
    End Sub

    Private Sub txtSUMP_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_PO.LostFocus
        FormatInputSum(txtSUMP_PO)
    End Sub

    Private Sub txtSUMP_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMP_PO.TextChanged
        FiltrInputSum(txtSUMP_PO)
    End Sub

    Private Sub txtSUMK_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.txtSUMK_PO.Focus()
        End If
    End Sub

    Private Sub txtSUMK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_C.LostFocus
        FormatInputSum(txtSUMK_C)
    End Sub

    Private Sub txtSUMK_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_C.TextChanged
        FiltrInputSum(txtSUMK_C)
    End Sub

    Private Sub txtSUMK_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSUMK_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Wraps the Enter cycle back to the first date box.
            Me.txtDPRED_C.Focus()
        End If
    End Sub

    Private Sub txtSUMK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.LostFocus
        FormatInputSum(txtSUMK_PO)
    End Sub

    Private Sub txtSUMK_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSUMK_PO.TextChanged
        FiltrInputSum(txtSUMK_PO)
    End Sub
End Class
End Namespace
