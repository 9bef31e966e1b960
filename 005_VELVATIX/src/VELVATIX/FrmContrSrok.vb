' Collects filter settings for a contract-deadline check report and runs it separately for import
' and export. On load, the resident and bank combo boxes are filled from data sets, and each list
' starts with a "< все >" entry. Any change of resident or bank refills the PS list. Print first
' runs Check, then copies the combo choices, date texts and radio/check states into the public
' shared fields. It then builds a selection formula for each chosen direction and calls
' FrmReportViewer once per direction. When output goes to the screen, it opens a cascaded viewer
' window first.
Namespace VELVATIX
Public Class FrmContrSrok

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Ids of the chosen resident, bank and PS, where 0 stands for the "&lt; все &gt;" entry. They
    ''' are reset and reassigned on every successful print.
    ''' </summary>
    Public Shared RESIDENT_ID As Integer = 0
    Public Shared BANK_ID As Integer = 0
    Public Shared PS_ID As Integer = 0

    ''' <summary>
    ''' Raw trimmed texts of txtDEND_C and txtDEND_PO, stored at print time. They are empty when the
    ''' box is empty.
    ''' </summary>
    Public Shared DBEG As String = ""
    Public Shared DEND As String = ""

    ''' <summary>
    ''' Set at print time: -1 when neither RadioBtnRaspred_S_Ost nor RadioBtnRaspred_Bez_Ost is
    ''' checked, 1 for the first and 0 for the second.
    ''' </summary>
    Public Shared OST_NOTRASPRED As Integer = -1        ' Распределять  остатки  непрераспредленных платежей

    ''' <summary>
    ''' Holds either today's date formatted "dd.MM.yyyy" or a fixed literal date string, depending
    ''' on RadioBtnSrok_Out at print time.
    ''' </summary>
    Public Shared DATE_END_SROK As String = ""

    ''' <summary>
    ''' Set to 1 when ChkOPEN_PS is checked at print time, otherwise 0.
    ''' </summary>
    Public Shared FLAG_OPEN_PS As Integer = 0

    'Таблица для заполнения cmbResidents
    Dim DS_Residents As New DataSet     'экспортер/импортер
    ''' <summary>
    ''' Rows behind cmbBanks. Row i matches combo item i+1, because item 0 is "&lt; все &gt;".
    ''' </summary>
    Dim DS_Banks As New DataSet
    ''' <summary>
    ''' Rows behind cmbPS, refilled by Fill_PS_For_Otchet. It is only indexed when cmbPS holds more
    ''' than the "&lt; все &gt;" item.
    ''' </summary>
    Dim DS_PS As New DataSet

    ''' <summary>
    ''' Each list is cleared and seeded with "&lt; все &gt;" before its reader appends entries,
    ''' which keeps the item-index-minus-one mapping to data set rows valid. If the resident read
    ''' fails, the method exits before the bank and PS lists are set up.
    ''' </summary>
    Private Sub FrmContrSrok_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Ret As Integer

        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")

        DS_Residents.Clear()
        ' A nonzero return counts as failure and empties the list. Selecting index 0 below raises
        ' SelectedIndexChanged, which runs Fill_PS_For_Otchet before the banks are reloaded.
        ' Selecting the bank's index 0 later runs it again.
        Ret = Read_Residents(cmbResidents, DS_Residents)
        If (Ret <> 0) Then
            cmbResidents.Items.Clear()
            Exit Sub
        Else
            'Выделим элемент
            cmbResidents.SelectedIndex = 0
        End If

        'Банки
        cmbBanks.Items.Clear()
        cmbBanks.Items.Add("< все >")

        Ret = Read_Banks_DS(cmbBanks, DS_Banks)
        If Ret <> 0 Then
            cmbBanks.Items.Clear()
            Exit Sub
        Else
            'Выделим элемент
            cmbBanks.SelectedIndex = 0
        End If

        'ПС
        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        ' The PS list starts with only "< все >". Real PS entries arrive through
        ' Fill_PS_For_Otchet once a resident or bank is picked.
        cmbPS.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Nothing is stored or printed unless Check returns True. Every print overwrites all the
    ''' shared fields, so they always reflect the last print.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim Prn As Integer = 0
        ' Cascade offset for viewer windows: each one adds 20. With both directions and screen
        ' output, the import viewer opens at (120,120) and the export viewer at (140,140).
        Dim dx As Integer = 100
        Dim Select_Formula_IMPORT As String
        Dim Select_Formula_EXPORT As String

        Select_Formula_IMPORT = ""
        Select_Formula_EXPORT = ""
        If Check() Then
            RESIDENT_ID = 0
            If cmbResidents.Text.Trim.Length <> 0 Then
                ' Example: with SelectedIndex 3, row 2 of DS_Residents supplies RESIDENT_ID. Index
                ' 0 ("< все >") or empty combo text leaves it at 0.
                If cmbResidents.SelectedIndex > 0 Then
                    RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
                End If
            End If

            BANK_ID = 0
            If cmbBanks.SelectedIndex > 0 Then
                BANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID")
            End If

            PS_ID = 0
            ' A chosen PS also overwrites RESIDENT_ID with the resident stored on that PS row, so
            ' the PS choice wins over the resident combo.
            If cmbPS.SelectedIndex > 0 Then
                PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("PS_ID")
                RESIDENT_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("RESIDENT_ID")
            End If

            ' These come from the txtDEND pair, while the selection formulas use the txtDSROK
            ' pair. The two date ranges are independent.
            DBEG = txtDEND_C.Text.Trim
            DEND = txtDEND_PO.Text.Trim

            If ChkOPEN_PS.Checked = True Then
                FLAG_OPEN_PS = 1
            Else
                FLAG_OPEN_PS = 0
            End If

            ' Starting at -1 keeps a value when neither of the two radios below is checked.
            OST_NOTRASPRED = -1
            If RadioBtnRaspred_S_Ost.Checked = True Then
                OST_NOTRASPRED = 1
            End If
            If RadioBtnRaspred_Bez_Ost.Checked = True Then
                OST_NOTRASPRED = 0
            End If

            ' Any state other than RadioBtnSrok_Out checked selects the fixed date string.
            If RadioBtnSrok_Out.Checked = True Then
                DATE_END_SROK = Format(DateTime.Now, "dd.MM.yyyy")
            Else
                DATE_END_SROK = "01.01.2079"
            End If

            ' Prn starts at 0, so if neither radio is checked, output takes the window path.
            If RadioBtnPrintWindow.Checked = True Then
                Prn = 0
            End If
            If RadioBtnPrintPrinter.Checked = True Then
                Prn = 1
            End If

            'Импорт
            If ChkImport.Checked = True Then
                Call FillSelectionFormula_Import(Select_Formula_IMPORT)
                ' For screen output, the viewer window is created and shown before the report
                ' call. For printer output (Prn = 1), no window is created.
                If Prn = 0 Then
                    dx = dx + 20
                    Dim frm As New FrmReportViewer
                    frm.StartPosition = FormStartPosition.Manual
                    frm.Location = New Point(dx, dx)
                    frm.Text = Me.Text & ": импорт товаров и импорт услуг"
                    frm.Show()
                End If
                ' Runs whether or not a window was opened, using Prn and the import formula built
                ' above.
                FrmReportViewer.Print_Contr_Srok_IMPORT(Prn, Select_Formula_IMPORT)
            End If

            'Экспорт
            If ChkExport.Checked = True Then
                Call FillSelectionFormula_Export(Select_Formula_EXPORT)
                If Prn = 0 Then
                    dx = dx + 20
                    Dim frm As New FrmReportViewer
                    frm.StartPosition = FormStartPosition.Manual
                    frm.Location = New Point(dx, dx)
                    frm.Text = Me.Text & ": экспорт товаров и экспорт услуг"
                    frm.Show()
                End If
                FrmReportViewer.Print_Contr_Srok_EXPORT(Prn, Select_Formula_EXPORT)
            End If
        End If

    End Sub

    'Подготовка условия отбора для  импорта
    Private Sub FillSelectionFormula_Import(ByRef S As String)

        ' Starting with the always-true "1 = 1" lets each optional bound be appended with " And "
        ' without tracking whether it is the first. With both boxes filled, the result is "1 = 1
        ' And {…DATE_SROK} >= a And {…DATE_SROK} <= b". With both empty, it stays "1 = 1" and
        ' selects all rows.
        S = "1 = 1"

        'Дата истечения контрактного срока: С
        If txtDSROK_C.Text.Trim.Length <> 0 Then
            S = S + " And {U_CRP_CHECK_SROK_IMPORT;1.DATE_SROK} >= " + Common.FormatDateForCrystal(txtDSROK_C.Text.Trim)
        End If

        ' Только ДО 
        If txtDSROK_PO.Text.Trim.Length <> 0 Then
            S = S + " And {U_CRP_CHECK_SROK_IMPORT;1.DATE_SROK} <= " + Common.FormatDateForCrystal(txtDSROK_PO.Text.Trim)
        End If

    End Sub

    'Подготовка условия отбора для экспорта
    Private Sub FillSelectionFormula_Export(ByRef S As String)

        ' Same construction as FillSelectionFormula_Import but over the U_CRP_CHECK_SROK_EXPORT
        ' field, so the two methods must be changed together.
        S = "1 = 1"

        'Дата истечения контрактного срока: С
        If txtDSROK_C.Text.Trim.Length <> 0 Then
            S = S + " And {U_CRP_CHECK_SROK_EXPORT;1.DATE_SROK} >= " + Common.FormatDateForCrystal(txtDSROK_C.Text.Trim)
        End If

        ' Только ДО 
        If txtDSROK_PO.Text.Trim.Length <> 0 Then
            S = S + " And {U_CRP_CHECK_SROK_EXPORT;1.DATE_SROK} <= " + Common.FormatDateForCrystal(txtDSROK_PO.Text.Trim)
        End If

    End Sub

    'Проверка  условий
    Private Function Check() As Boolean
        ' Ret stays False on both early exits, so the function returns True only when both checks
        ' pass.
        Dim Ret As Boolean = False
        Dim DBEG_VERT As String
        Dim DEND_VERT As String

        'Проверим - начальная дата должна быть меньше конечной
        If (txtDEND_C.Text.Trim.Length <> 0) And (txtDEND_PO.Text.Trim.Length <> 0) Then
            ' The range check runs only when both dates are filled. The FormatDateForEqual results
            ' are compared as strings, so the ordering relies on that function returning a form
            ' that sorts like a date.
            DBEG_VERT = FormatDateForEqual(txtDEND_C.Text)
            DEND_VERT = FormatDateForEqual(txtDEND_PO.Text)
            If DBEG_VERT > DEND_VERT Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
                txtDEND_C.Focus()
                Ret = False
                Exit Function
            End If
        End If

        ' With neither direction checked there is nothing to print, so focus goes back to
        ' ChkImport and the function returns False.
        If (ChkImport.Checked = False) And (ChkExport.Checked = False) Then
            Beep()
            MsgBox("Укажите вид контроля: Импорт товаров и/или Экспорт товаров.", MsgBoxStyle.Exclamation, Me.Text)
            ChkImport.Focus()
            Exit Function
        End If

        Ret = True
        Return Ret
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A carriage return reaching the form's KeyPress is marked handled. Enter navigation itself is
    ''' done by the KeyDown handlers below.
    ''' </summary>
    Private Sub FrmContrSrok_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter on either output radio jumps back to cmbResidents. From there, Enter moves to
    ''' cmbBanks, then cmbPS, then txtDEND_C.
    ''' </summary>
    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintWindow.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    Private Sub RadioBtnPrintPrinter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintPrinter.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        VELVATIX.REFRESH.FindInCmb(cmbResidents, True)
    End Sub

    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbBanks.Focus()
        End If
    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txtDEND_C.Focus()
        End If
    End Sub

    'При смене участника заполняем список ПС данного участника
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        ' Resident and bank changes both route here, so the PS list follows the current
        ' resident/bank pair.
        Fill_PS_For_Otchet()
    End Sub

    'Заполнение списка  ПС
    Private Sub Fill_PS_For_Otchet()
        Dim Ret As Integer
        ' These locals shadow the shared BANK_ID and RESIDENT_ID, so filling the PS list never
        ' changes the values stored for printing.
        Dim BANK_ID As Integer = 0
        Dim RESIDENT_ID As Integer = 0
        Dim TODAY As String = "0"

        ' The list is reset first. When both resident and bank are "< все >", cmbPS keeps only
        ' that entry and DS_PS is never indexed.
        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0

        If (cmbResidents.SelectedIndex > 0) Or (cmbBanks.SelectedIndex > 0) Then

            'Номер выбранного резидента
            If cmbResidents.SelectedIndex > 0 Then
                RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1).Item("RESIDENT_ID")
            End If
            'Номер выбранного Банка
            If cmbBanks.SelectedIndex > 0 Then
                BANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex - 1).Item("BANK_ID")
            End If

            ' A nonzero return clears the list entirely, including "< все >". The count check
            ' below then disables btnFindPS.
            Ret = Read_PS_For_Otchet2(cmbPS, DS_PS, RESIDENT_ID, 0, BANK_ID, TODAY, 1)
            If Ret <> 0 Then
                cmbPS.Items.Clear()
            Else
                cmbPS.SelectedIndex = 0
            End If
        End If

        ' btnFindPS is enabled only when at least one real PS follows "< все >".
        If cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If

    End Sub

    'Вернуть  все ПС для заданного резидента
    Private Function Read_PS_By_Resident_ID(ByVal pRESIDENT_ID As Integer) As Integer

        Dim RowInd As Integer
        Dim da As SqlClient.SqlDataAdapter


        If pRESIDENT_ID > 0 Then
            Try
                da = New SqlClient.SqlDataAdapter("EXECUTE U_PS_SELECT @RESIDENT_ID = " + CStr(pRESIDENT_ID), gConString)
                DS_PS.Clear()
                da.Fill(DS_PS)

                If (DS_PS.Tables(0).Rows.Count <= 0) Then
                    Return 8
                End If

                For RowInd = 0 To DS_PS.Tables(0).Rows.Count - 1
                    cmbPS.Items.Add(DS_PS.Tables(0).Rows(RowInd).Item("N_PS"))
                Next

                Return 0
            Catch objException As Exception
                MsgError("Ошибка при выполнении хранимой процедуры U_PS_SELECT: " & ControlChars.CrLf + _
                    objException.Message.ToString, "Сообщение об ошибке")
                Return 16
            Finally
                gConString.Close()
            End Try

        End If

        cmbPS.Items.Clear()
    End Function

    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        VELVATIX.REFRESH.FindInCmb(cmbPS, False)
    End Sub

    Private Sub ChkImport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkImport.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' SelectNextControl with forward, tab-stop-only, nested and wrap all True moves to the
            ' next tab stop, wrapping past the last one. Every handler below uses the same call.
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub ChkExport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkExport.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnRaspred_All_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnRaspred_All.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnRaspred_Not_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnRaspred_S_Ost.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnSrok_All_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnSrok_All.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnSrok_Out_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnSrok_Out.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtDEND_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtDEND_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Both date pairs share this wiring: each text change goes through FiltrInputDate, and losing
    ''' focus goes through FormatInputDate.
    ''' </summary>
    Private Sub txtDEND_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_C.TextChanged
        FiltrInputDate(txtDEND_C)
    End Sub

    Private Sub txtDEND_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_PO.TextChanged
        FiltrInputDate(txtDEND_PO)
    End Sub

    Private Sub txtDEND_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_C.LostFocus
        FormatInputDate(txtDEND_C)
    End Sub

    Private Sub txtDEND_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.LostFocus
        FormatInputDate(txtDEND_PO)
    End Sub

    ''' <summary>
    ''' The bank id is passed to Read_PS_For_Otchet2, so a bank change must refill the PS list just
    ''' as a resident change does.
    ''' </summary>
    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        Fill_PS_For_Otchet()
    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbPS.Focus()
        End If
    End Sub

    Private Sub ChkOPEN_PS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkOPEN_PS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnRaspred_Bez_Ost_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnRaspred_Bez_Ost.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtDSROK_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDSROK_C.TextChanged
        FiltrInputDate(txtDSROK_C)
    End Sub

    Private Sub txtDSROK_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDSROK_PO.TextChanged
        FiltrInputDate(txtDSROK_PO)
    End Sub

    Private Sub txtDSROK_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSROK_C.LostFocus
        FormatInputDate(txtDSROK_C)
    End Sub

    Private Sub txtDSROK_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDSROK_PO.LostFocus
        FormatInputDate(txtDSROK_PO)
    End Sub

    Private Sub txtDSROK_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDSROK_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtDSROK_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDSROK_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same FindInCmb helper and True argument as the resident search, while the PS search
    ''' passes False.
    ''' </summary>
    Private Sub btnFindBanks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBanks.Click
        VELVATIX.REFRESH.FindInCmb(cmbBanks, True)
    End Sub

End Class
End Namespace
