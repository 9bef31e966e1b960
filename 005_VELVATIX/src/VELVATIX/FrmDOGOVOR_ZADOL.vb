' Collects filters for a report on principal debt under credit contracts and hands them to
' FrmReportViewer.Print_DOGOVOR_ZADOL. Load fills the resident and contract-kind combos. Changing
' either combo reloads the contract combo through Fill_DOGOVOR_For_Otchet. btnPrint_Click checks
' the dates, copies the choices into the Public Shared fields, builds a SUM_ZADOL selection
' formula and then asks for window or printer output. Each combo keeps "< все >" at index 0, so a
' selected index n maps to row n-1 of the matching DataSet.
Namespace VELVATIX
Partial Class FrmDOGOVOR_ZADOL

#Region "REPORT"

    'ПЕРЕМЕННЫЕ ФОРМЫ
    Private DS_Residents As New DataSet
    ''' <summary>
    ''' Contract rows loaded by Fill_DOGOVOR_For_Otchet; row n-1 matches cmbDOGOVOR item n.
    ''' </summary>
    Private DS_DOG As New DataSet
    ''' <summary>
    ''' Kept at form level, so it holds the last formula between clicks of btnPrint.
    ''' </summary>
    Private strSelectionFormula As String = ""

    'ГЛОБАЛЬНЫЕ ПЕРЕМЕННЫЕ ФОРМЫ
    Public Shared RESIDENT_ID As Integer = 0
    ''' <summary>
    ''' The Shared fields are static, so their values outlive this form instance. btnPrint_Click
    ''' rewrites every one of them before each print call.
    ''' </summary>
    Public Shared DOG_ID As Integer = 0
    Public Shared VID_KONTR As String = "0"
    Public Shared DBEG As String = ""
    Public Shared DEND As String = ""
    Public Shared DSOST As String = ""
    Public Shared SUM_ZADOL As String = "0"  'БАЙТЫ УКАЗЫВАЮСЯ В ОТЧЕТЕ

    ''' <summary>
    ''' cmbDOGOVOR is reset at the end, so it holds only "&lt; все &gt;" until the user picks a
    ''' resident or contract kind.
    ''' </summary>
    Private Sub FrmDOGOVOR_ZADOL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ЗАГРУЖАЕМ УЧАСТНИКОВ
        Me.cmbResidents.Items.Clear()
        Me.cmbResidents.Items.Add("< все >")
        ' The DataSet rows must line up with the combo items after "< все >", so stale rows are
        ' dropped first.
        DS_Residents.Clear()
        Dim _READ_RESIDENT As Integer = VK.Read_Residents(Me.cmbResidents, DS_Residents)
        ' A nonzero return from Read_Residents counts as failure. The combo is emptied and loading
        ' stops, so the contract-kind combo and the date stay unfilled.
        If _READ_RESIDENT <> 0 Then
            cmbResidents.Items.Clear()
            Exit Sub
        End If
        ' This fires cmbResidents_SelectedIndexChanged. cmbKodContract is not filled yet, so
        ' Fill_DOGOVOR_For_Otchet sees both indexes at or below 0 and loads no contracts.
        Me.cmbResidents.SelectedIndex = 0

        '   ЗАГРУЖАЕМ ВИД КОНТРАКТА В КОМБОКС
        Me.cmbKodContract.Items.Clear()
        Me.cmbKodContract.Items.Add("< все >")
        ' The default selection is set only when Vid_KontrRead returns 0.
        If VK.Vid_KontrRead(Me.cmbKodContract, 2) = 0 Then Me.cmbKodContract.SelectedIndex = 0

        ' ОЧИЩАЕМ КОМБО ДОГОВОРОВ
        Me.cmbDOGOVOR.Items.Clear()
        Me.cmbDOGOVOR.Items.Add("< все >")
        Me.cmbDOGOVOR.SelectedIndex = 0

        ' ПЕРЕДАЕМ ТЕКУЩУЮ ДАТУ
        txtDSOST.Text = Format(Date.Now, "dd.MM.yyyy")

    End Sub

    ''' <summary>
    ''' Resets RESIDENT_ID, VID_KONTR and DOG_ID to 0 or "0" ("all") before reading each selection,
    ''' so a choice from an earlier click cannot leak into this one.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If Not Check() Then Exit Sub

        'RESIDENT_ID - GLOBAL VARIBLE
        RESIDENT_ID = 0

        ' ЕСЛИ ВЫБРАН КОНКРЕТНЫЙ УЧАСТНИК
        If cmbResidents.SelectedIndex > 0 Then
            'RESIDENT_ID - GLOBAL VARIBLE
            RESIDENT_ID = DS_Residents.Tables(0).Rows(Me.cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
        End If

        'PROVERKA BID_KONTRACT
        VID_KONTR = "0"
        ' The contract-kind code is the first character of the combo text. For example, an item
        ' reading "2 ..." gives VID_KONTR = "2".
        If Me.cmbKodContract.SelectedIndex > 0 Then VID_KONTR = Mid(cmbKodContract.Text, 1, 1)

        'DOG_ID - GLOBAL VARIBLE
        DOG_ID = 0

        ' ЕСЛИ ВЫБРАН КОНКРЕТНЫЙ ДОГОВОР
        If cmbDOGOVOR.SelectedIndex > 0 Then
            'DOG_ID - GLOBAL VARIBLE
            DOG_ID = DS_DOG.Tables(0).Rows(Me.cmbDOGOVOR.SelectedIndex - 1).Item("DOG_ID")
            'RESIDENT_ID - GLOBAL VARIBLE
            RESIDENT_ID = DS_DOG.Tables(0).Rows(Me.cmbDOGOVOR.SelectedIndex - 1).Item("RESIDENT_ID")
        End If

        'DBEG - GLOBAL VARIBLE
        DBEG = Me.txtDEND_C.Text.Trim
        'DEND - GLOBAL VARIBLE
        DEND = Me.txtDEND_PO.Text.Trim
        'DSOST - GLOBAL VARIBLE
        DSOST = Me.txtDSOST.Text.Trim

        ' ФОМИРУЕМ ЗАПРОС НА ПЕРЕДАЧУ ПАРАМЕТРА SUM_ZADOL
        If Me.RadiobtnAll.Checked = True Then
            ' The radio buttons map to SUM_ZADOL codes 0–3. "All" sends no formula, and the others
            ' filter SUM_ZADOL to = 0, > 0 or < 0.
            strSelectionFormula = ""
            SUM_ZADOL = "0"  'БАЙТЫ УКАЗЫВАЮСЯ В ОТЧЕТЕ
        End If
        If Me.RadiobtnNul.Checked = True Then
            strSelectionFormula = "{U_DOGOVOR_LIST_ZADOL;1.SUM_ZADOL} = 0.00"
            SUM_ZADOL = "1"
        End If
        If Me.RadiobtnPol.Checked = True Then
            strSelectionFormula = "{U_DOGOVOR_LIST_ZADOL;1.SUM_ZADOL} > 0.00"
            SUM_ZADOL = "2"
        End If
        If Me.RadiobtnOtr.Checked = True Then
            strSelectionFormula = "{U_DOGOVOR_LIST_ZADOL;1.SUM_ZADOL} < 0.00"
            SUM_ZADOL = "3"
        End If

        ' ЕСЛИ ПЕЧАТЬ В ОКНО
        If RadioBtnPrintWindow.Checked Then
            ' The viewer is shown before Print_DOGOVOR_ZADOL(0, ...) is called on the class; mode
            ' 1 is used for the printer.
            Dim RepViever As New FrmReportViewer
            RepViever.Text = "Задолженность по основному долгу по Договорам (кредитные договоры)"
            RepViever.Show()
            FrmReportViewer.Print_DOGOVOR_ZADOL(0, strSelectionFormula)
        End If

        ' ЕСЛИ ПЕЧАТЬ НА ПРИНТЕР
        If RadioBtnPrintPrinter.Checked Then
            FrmReportViewer.Print_DOGOVOR_ZADOL(1, strSelectionFormula)
        End If

    End Sub

    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Call Fill_DOGOVOR_For_Otchet()
    End Sub

    ''' <summary>
    ''' Rebuilds cmbDOGOVOR from the current resident and contract-kind choices. Both change
    ''' handlers call it.
    ''' </summary>
    Private Sub Fill_DOGOVOR_For_Otchet()
        'ЗАГРУЖАЕМ ДОГОВОРА ПО ДАННОМУ УЧАСТНИКА РЕЗИДЕНТА
        Dim _RESIDENT_ID As Integer = 0
        Dim _READ_DOGOVOR As Integer
        ' Used when no contract kind is selected. With a selected kind it is replaced by the
        ' kind's first character, as in btnPrint_Click.
        Dim strKODCONTRACT_ID As String = "56"

        Me.cmbDOGOVOR.Items.Clear()
        Me.cmbDOGOVOR.Items.Add("< все >")
        Me.cmbDOGOVOR.SelectedIndex = 0

        ' Contracts are read only when at least one filter is set. Otherwise the combo keeps just
        ' "< все >" and DS_DOG keeps its old rows.
        If (cmbResidents.SelectedIndex > 0) Or (cmbKodContract.SelectedIndex > 0) Then

            ' РЕЗИДЕНТ
            If cmbResidents.SelectedIndex > 0 Then
                _RESIDENT_ID = DS_Residents.Tables(0).Rows(Me.cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            End If

            ' КОНТРАКТ
            If cmbKodContract.SelectedIndex > 0 Then
                strKODCONTRACT_ID = Mid(cmbKodContract.Text, 1, 1)
            End If

            ' ЧИТАЕМ ДОГОВОР
            _READ_DOGOVOR = VK.Read_DOGOVOR_For_Reports(Me.cmbDOGOVOR, DS_DOG, _RESIDENT_ID, 0, strKODCONTRACT_ID)
            ' On a nonzero result even "< все >" is removed. The combo index then becomes -1, so
            ' btnPrint_Click leaves DOG_ID at 0.
            If _READ_DOGOVOR = 0 Then
                Me.cmbDOGOVOR.SelectedIndex = 0
            Else
                Me.cmbDOGOVOR.Items.Clear()
            End If

        End If

        ' Search is enabled only when at least one real contract follows "< все >".
        If cmbDOGOVOR.Items.Count > 1 Then btnFindDOGOVOR.Enabled = True Else btnFindDOGOVOR.Enabled = False

    End Sub

    ''' <summary>
    ''' Returns True only when the dates pass. On failure it warns the user, moves focus to the
    ''' field at fault and returns False.
    ''' </summary>
    Private Function Check() As Boolean
        Check = False
        '------------------------------------------------------------------------
        ' ПРОВЕРКА НА ЗАПОЛНЕННОСТЬ ПОЛЕЙ ДЛЯ ПОИСКА
        '------------------------------------------------------------------------
        If (txtDEND_C.Text.Trim.Length <> 0) And (txtDEND_PO.Text.Trim.Length <> 0) Then
            If FormatDateForEqual(txtDEND_C.Text) > FormatDateForEqual(txtDEND_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
                txtDEND_C.Focus()
                Exit Function
            End If
        End If
        ' The "as of" date is the only required field.
        If txtDSOST.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Отсутствует дата по состоянию на", MsgBoxStyle.Exclamation, Me.Text)
            txtDSOST.Focus()
            Exit Function
        End If

        Check = True
    End Function

#End Region

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtDSOST_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDSOST.TextChanged
        FiltrInputDate(Me.txtDSOST)
    End Sub

    Private Sub txtDSOST_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSOST.LostFocus
        FormatInputDate(Me.txtDSOST)
    End Sub

    ''' <summary>
    ''' Stops the Enter key at form level, so the KeyDown handlers below decide where focus moves
    ''' next.
    ''' </summary>
    Private Sub FrmDOGOVOR_ZADOL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub

    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            ' Enter on the resident combo jumps straight to the contract-kind combo.
            cmbKodContract.Focus()
        End If
    End Sub

    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDOGOVOR.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            ' Enter on the contract combo goes to the start-date box.
            txtDEND_C.Focus()
        End If
    End Sub

    Private Sub txtDSOST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDSOST.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            ' The arguments move focus forward, skip controls without TabStop, enter nested
            ' containers and wrap around at the end.
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnAll.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnNul_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnNul.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnOtr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnOtr.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadiobtnPol_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnPol.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintWindow.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            ' Enter on a print-mode button moves focus back to the resident combo, so Enter keeps
            ' cycling through the form.
            Me.cmbResidents.Focus()
        End If
    End Sub


    Private Sub RadioBtnPrintPrinter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintPrinter.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.cmbResidents.Focus()
        End If
    End Sub

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        ' The resident combo is searched with flag True; the contract search below passes False.
        VELVATIX.REFRESH.FindInCmb(Me.cmbResidents, True)
    End Sub


    Private Sub btnFindDOGOVOR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        VELVATIX.REFRESH.FindInCmb(Me.cmbDOGOVOR, False)
    End Sub

    Private Sub txtDEND_C_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_C.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtDEND_PO_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_PO.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub

    Private Sub txtDEND_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_C.TextChanged
        ' Each start-date change is filtered as typed; FormatInputDate reformats the text when the
        ' box loses focus.
        FiltrInputDate(Me.txtDEND_C)
    End Sub

    Private Sub txtDEND_C_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_C.LostFocus
        FormatInputDate(Me.txtDEND_C)
    End Sub

    Private Sub txtDEND_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_PO.TextChanged
        FiltrInputDate(Me.txtDEND_PO)
    End Sub

    Private Sub txtDEND_PO_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_PO.LostFocus
        FormatInputDate(Me.txtDEND_PO)
    End Sub


    Private Sub cmbKodContract_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbKodContract.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Me.SelectNextControl(CType(sender, Control), True, True, True, True)
        End If
    End Sub


    Private Sub cmbKodContract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKodContract.SelectedIndexChanged
        ' A new contract kind narrows the contract list, so the contract combo is rebuilt just as
        ' for a resident change.
        Call Fill_DOGOVOR_For_Otchet()
    End Sub

End Class
End Namespace
