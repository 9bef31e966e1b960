' Collects filters for a distribution report: a resident, one of the contracts loaded for it, a
' date range, a remainder mode, and which of four import/export report kinds to produce. Each
' chosen kind is then handed to a shared print method of FrmReportViewer, either after opening a
' new viewer window or with the printer flag. On load the resident list is filled behind a leading
' "< все >" item, and each resident change rebuilds the contract list through
' Fill_DOGOVOR_For_Otchet. Both combo boxes stay in step with their DataSets by an offset: combo
' index i matches table row i - 1, because index 0 is the "< все >" item. Before printing, Check
' validates the dates and kinds, and the chosen values are written into the Shared fields.
Imports System.Data
Namespace VELVATIX
Public Class FrmOTCHET_RASPRED
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Rows behind cmbResidents. Row k matches combo item k + 1, and both btnPrint_Click and
    ''' Fill_DOGOVOR_For_Otchet read RESIDENT_ID from it using that offset.
    ''' </summary>
    Private DS_Residents As New DataSet
    ''' <summary>
    ''' Rows behind cmbDOGOVOR, filled by Read_DOGOVOR_For_Reports. btnPrint_Click reads DOG_ID from
    ''' row SelectedIndex - 1.
    ''' </summary>
    Private DS_DOG As New DataSet
    '-========================
    Public Shared RESIDENT_ID As Integer = 0
    ''' <summary>
    ''' Like RESIDENT_ID, zero means no selection. It stays 0 when "&lt; все &gt;" is chosen or when
    ''' the contract list is empty, which leaves SelectedIndex at -1.
    ''' </summary>
    Public Shared DOG_ID As Integer = 0
    ''' <summary>
    ''' DBEG and DEND receive the trimmed text of the start and end boxes exactly as it stands after
    ''' the LostFocus formatting. A blank box is passed on as an empty string, because Check
    ''' compares the two only when both are filled.
    ''' </summary>
    Public Shared DBEG As String = ""
    Public Shared DEND As String = ""
    ''' <summary>
    ''' Set in btnPrint_Click to 1 for RadioBtnRaspred_S_Ost and 0 for RadioBtnRaspred_Bez_Ost. It
    ''' stays -1 when neither of those two buttons is checked.
    ''' </summary>
    Public Shared OST_NOTRASPRED As Integer = -1
    '-=========================
    Private Sub FrmOTCHET_RASPRED_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'ПРИ ЗАПУСКЕ....
        'заполняем все справочники
        '1)Участник ВЭД
        Dim Res As Integer
        ' "< все >" is added first so that resident items start at index 1, which is the offset
        ' every later row lookup subtracts.
        cmbResidents.Items.Clear()
        cmbResidents.Items.Add("< все >")
        DS_Residents.Clear()
        Res = Read_Residents(cmbResidents, DS_Residents)
        ' A nonzero result is treated as a failed query and the list is emptied. SelectedIndex
        ' then stays -1, so printing falls back to RESIDENT_ID 0.
        If Res <> 0 Then 'ошибка при выполнении запроса
            cmbResidents.Items.Clear()
            Exit Sub
        Else
            ' Selecting index 0 raises SelectedIndexChanged, which runs Fill_DOGOVOR_For_Otchet.
            ' With "< все >" selected, that leaves only "< все >" in the contract list, which the
            ' next three lines set again explicitly.
            cmbResidents.SelectedIndex = 0
            cmbDOGOVOR.Items.Clear()
            cmbDOGOVOR.Items.Add("< все >")
            cmbDOGOVOR.SelectedIndex = 0
        End If
    End Sub
    '-======================================================================
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' If neither output radio button is checked, this stays 0 and output goes to windows.
        Dim PrintWindowPrinter As Integer = 0 '0 - в окно, 1 - на принтер
        ' Each window adds 20 before use, so the first viewer opens at (120, 120) and the second
        ' at (140, 140). There is one step per checked kind, so the windows do not stack exactly
        ' on top of each other.
        Dim cRandom As Integer = 100    'смещение окон просмотра
        Dim frmPrintImportTov As FrmReportViewer
        Dim frmPrintImportUsl As FrmReportViewer
        Dim frmPrintExportTov As FrmReportViewer
        Dim frmPrintExportUsl As FrmReportViewer
        'ПРОВЕРКА ...
        If Check() = False Then Exit Sub

        '-- присваиваем переменным значения --
        RESIDENT_ID = 0
        ' The id is read only for a real resident, meaning an index above 0. "< все >" or an empty
        ' list keeps 0. Example: index 3 reads DS_Residents row 2.
        If cmbResidents.Text.Trim.Length <> 0 Then
            If cmbResidents.SelectedIndex > 0 Then
                RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")
            End If
        End If
        '-
        DOG_ID = 0
        ' The same offset rule applies to contracts. When the contract list was emptied after a
        ' failed load, SelectedIndex is -1 and DOG_ID stays 0.
        If cmbDOGOVOR.SelectedIndex > 0 Then
            DOG_ID = DS_DOG.Tables(0).Rows(cmbDOGOVOR.SelectedIndex - 1)("DOG_ID")
        End If
        '  
        DBEG = txtDEND_C.Text.Trim
        DEND = txtDEND_PO.Text.Trim
        '  
        OST_NOTRASPRED = -1
        If RadioBtnRaspred_S_Ost.Checked = True Then OST_NOTRASPRED = 1
        If RadioBtnRaspred_Bez_Ost.Checked = True Then OST_NOTRASPRED = 0
        '  

        If RadioBtnPrintWindow.Checked = True Then PrintWindowPrinter = 0 'Печатаем в ОКНО
        If RadioBtnPrintPrinter.Checked = True Then PrintWindowPrinter = 1 'Печатаем на ПРИНТЕР


        ' All four kinds follow the same steps. In window mode a new FrmReportViewer is positioned
        ' and shown first, then the shared print routine is called with the output mode and a
        ' direction flag. In printer mode no window is created.
        If ChkImport.Checked = True Then 'Импорт товаров()
            If PrintWindowPrinter = 0 Then 'ПЕЧАТЬ НА ОКНО
                cRandom = cRandom + 20
                frmPrintImportTov = New FrmReportViewer
                frmPrintImportTov.StartPosition = FormStartPosition.Manual
                frmPrintImportTov.Location = New System.Drawing.Point(cRandom, cRandom)
                ' The title suffix follows the same radio button whose Checked value is passed on.
                ' For imports that is the VidOplata_PD button, so True selects the first literal
                ' here.
                frmPrintImportTov.Text = Me.Text & ": импорт товаров" & CStr(IIf(RadioBtnImportTov_VidOplata_PD.Checked = True, " (Платежи на ПД)", " (ПД на Платежи)"))
                frmPrintImportTov.Show()
            End If
            ' The call happens after Show, and the new window instance is not passed to it. The
            ' routine receives only the mode and the direction flag, while the filters sit in this
            ' form's Shared fields.
            FrmReportViewer.Print_Raspred_IMPORT_TOV(PrintWindowPrinter, RadioBtnImportTov_VidOplata_PD.Checked)
        End If

        If ChkImportUsl.Checked = True Then 'Импорт услуг()
            If PrintWindowPrinter = 0 Then 'ПЕЧАТЬ НА ОКНО
                cRandom = cRandom + 20
                frmPrintImportUsl = New FrmReportViewer
                frmPrintImportUsl.StartPosition = FormStartPosition.Manual
                frmPrintImportUsl.Location = New System.Drawing.Point(cRandom, cRandom)
                frmPrintImportUsl.Text = Me.Text & ": импорт услуг" & CStr(IIf(RadioBtnImportUsl_VidOplata_PD.Checked = True, " (Платежи на ПД)", " (ПД на Платежи)"))
                frmPrintImportUsl.Show()
            End If
            FrmReportViewer.Print_Raspred_IMPORT_USL(PrintWindowPrinter, RadioBtnImportUsl_VidOplata_PD.Checked)
        End If
        '-------------------------------------------
        If ChkExport.Checked = True Then 'Экспорт товаров()
            If PrintWindowPrinter = 0 Then 'ПЕЧАТЬ НА ОКНО
                cRandom = cRandom + 20
                frmPrintExportTov = New FrmReportViewer
                frmPrintExportTov.StartPosition = FormStartPosition.Manual
                frmPrintExportTov.Location = New System.Drawing.Point(cRandom, cRandom)
                frmPrintExportTov.Text = Me.Text & ": экспорт товаров" & CStr(IIf(RadioBtnExportTov_VidPD_Oplata.Checked = True, " (ПД на Платежи)", " (Платежи на ПД)"))
                frmPrintExportTov.Show()
            End If
            FrmReportViewer.Print_Raspred_EXPORT_TOV(PrintWindowPrinter, RadioBtnExportTov_VidPD_Oplata.Checked)
        End If

        If ChkExportUsl.Checked = True Then 'Экспорт услуг()
            If PrintWindowPrinter = 0 Then 'ПЕЧАТЬ НА ОКНО
                cRandom = cRandom + 20
                frmPrintExportUsl = New FrmReportViewer
                frmPrintExportUsl.StartPosition = FormStartPosition.Manual
                frmPrintExportUsl.Location = New System.Drawing.Point(cRandom, cRandom)
                frmPrintExportUsl.Text = Me.Text & ": экспорт услуг" & CStr(IIf(RadioBtnExportUsl_VidPD_Oplata.Checked = True, " (ПД на Платежи)", " (Платежи на ПД)"))
                frmPrintExportUsl.Show()
            End If
            FrmReportViewer.Print_Raspred_EXPORT_USL(PrintWindowPrinter, RadioBtnExportUsl_VidPD_Oplata.Checked)
        End If


    End Sub
    '-----------------------------------------------------------------
    Private Function Check() As Boolean
        ' Starts as False, so any early Exit Function returns False and btnPrint_Click stops
        ' before touching the Shared fields.
        Dim Result As Boolean = False
        ' The range test runs only when both dates are filled. Example: a start date with a blank
        ' end date passes.
        If txtDEND_C.Text.Trim.Length <> 0 And txtDEND_PO.Text.Trim.Length <> 0 Then
            ' Both sides go through FormatDateForEqual and are compared with >, so equal dates
            ' pass and only a start later than the end is rejected. Focus then returns to the
            ' start box.
            If FormatDateForEqual(txtDEND_C.Text) > FormatDateForEqual(txtDEND_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.Exclamation, Me.Text)
                txtDEND_C.Focus()
                Exit Function
            End If
        End If
        ' At least one of the four kinds must be ticked; otherwise btnPrint_Click would open and
        ' print nothing.
        If (ChkImport.Checked = False) And (ChkExport.Checked = False) And (ChkImportUsl.Checked = False) And (ChkExportUsl.Checked = False) Then
            Beep()
            MsgBox("Укажите вид контроля: Импорт товаров и/или Экспорт товаров и/или Импорт услуг и/или Экспорт услуг.", MsgBoxStyle.Exclamation, Me.Text)
            ChkImport.Focus()
            Exit Function
        End If
        ' Reached only when both checks have passed.
        Result = True
        Return Result
    End Function
    '--------------------------------------------------
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    '-======================================================================
    Private Sub FrmOTCHET_RASPRED_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The Enter character is marked handled at form level. The KeyDown handlers below turn
        ' Enter into focus moves instead.
        If e.KeyChar = Chr(13) Then e.Handled = True
    End Sub
    '-----------------------------------------------------------------
    Private Sub RadioBtnPrintWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintWindow.KeyDown
        ' From either output radio button, Enter jumps back to the resident combo instead of
        ' following the tab order.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub
    '-----------------------------------------------------------------
    Private Sub RadioBtnPrintPrinter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnPrintPrinter.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub
    '-----------------------------------------------------------------
    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        ' True is passed for the resident combo, while btnFindDOGOVOR_Click passes False for the
        ' contract combo. What the flag selects is decided inside FindInCmb.
        VELVATIX.REFRESH.FindInCmb(cmbResidents, True)
    End Sub
    '-----------------------------------------------------------------------------------------
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbDOGOVOR.Focus()
        End If
    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ChkImport.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Every resident change rebuilds the contract list, including the change made by the load
    ''' routine.
    ''' </summary>
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        'заполняем список договоров 
        Fill_DOGOVOR_For_Otchet()
    End Sub
    '-=========================================================================================================
    Private Sub Fill_DOGOVOR_For_Otchet()
        '===============================================
        '1)Загрузка списка договоров (контрактов)
        '---------------------------------------------------------
        'для формирования списка договоров в форме отчета
        Dim Result As Integer
        '  
        Dim RESIDENT_ID As Integer = 0

        ' NAPR and the 0 are passed unchanged to Read_DOGOVOR_For_Reports. The local RESIDENT_ID
        ' shadows the Shared field, so this routine never alters the value used for printing.
        Dim NAPR As String = "12349"
        ' The list always restarts with "< все >" at index 0. With the "< все >" resident
        ' selected, no contracts are loaded and only that item remains.
        cmbDOGOVOR.Items.Clear()
        cmbDOGOVOR.Items.Add("< все >")
        cmbDOGOVOR.SelectedIndex = 0
        If cmbResidents.SelectedIndex > 0 Then
            If cmbResidents.SelectedIndex > 0 Then
                ' Same offset as in btnPrint_Click. Example: resident index 2 reads DS_Residents
                ' row 1.
                RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex - 1)("RESIDENT_ID")
            End If
            ' On success the contracts follow "< все >" and the selection is reset to it. A
            ' nonzero result empties the list entirely, leaving SelectedIndex at -1.
            Result = Read_DOGOVOR_For_Reports(cmbDOGOVOR, DS_DOG, RESIDENT_ID, 0, NAPR)
            If Result = 0 Then
                cmbDOGOVOR.SelectedIndex = 0
            Else
                cmbDOGOVOR.Items.Clear()
            End If
        End If
        ' The contract search button is enabled only when at least one real contract is listed
        ' besides "< все >". After a failed load the count is 0, so it stays disabled.
        If cmbDOGOVOR.Items.Count > 1 Then
            btnFindDOGOVOR.Enabled = True
        Else
            btnFindDOGOVOR.Enabled = False
        End If
    End Sub
    '-=========================================================================================================
    Private Sub ChkImport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkImport.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' The arguments mean forward, tab stops only, nested controls included, and wrap
            ' around. Enter therefore moves to the next tab stop and returns to the first one
            ' after the last.
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    '-=========================================================================================================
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

    Private Sub RadioBtnSrok_All_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnSrok_Out_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' The arrow label shows the current direction. The unchecked text appears when the paired
    ''' button is chosen instead.
    ''' </summary>
    Private Sub RadioBtnImportTov_VidOplata_PD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtnImportTov_VidOplata_PD.CheckedChanged
        If RadioBtnImportTov_VidOplata_PD.Checked = True Then
            RadioBtnImportTov_VidOplata_PD.Text = "Платежи -> ПД"
        Else
            RadioBtnImportTov_VidOplata_PD.Text = "Платежи <- ПД"
        End If
    End Sub

    ''' <summary>
    ''' Both direction buttons are enabled only while the kind is ticked. btnPrint_Click reads their
    ''' state only when ChkImport is checked.
    ''' </summary>
    Private Sub ChkImport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkImport.CheckedChanged
        RadioBtnImportTov_VidOplata_PD.Enabled = ChkImport.Checked
        RadioBtnImportTov_VidPD_Oplata.Enabled = ChkImport.Checked
    End Sub

    Private Sub RadioBtnImportUsl_VidOplata_PD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtnImportUsl_VidOplata_PD.CheckedChanged
        If RadioBtnImportUsl_VidOplata_PD.Checked = True Then
            RadioBtnImportUsl_VidOplata_PD.Text = "Платежи -> ПД"
        Else
            RadioBtnImportUsl_VidOplata_PD.Text = "Платежи <- ПД"
        End If
    End Sub

    Private Sub ChkImportUsl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkImportUsl.CheckedChanged
        RadioBtnImportUsl_VidOplata_PD.Enabled = ChkImportUsl.Checked
        RadioBtnImportUsl_VidPD_Oplata.Enabled = ChkImportUsl.Checked
    End Sub

    ''' <summary>
    ''' Export labels start from ПД rather than Платежи. The arrow still follows whether this
    ''' button, the one passed as the export flag, is checked.
    ''' </summary>
    Private Sub RadioBtnExportTov_VidPD_Oplata_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtnExportTov_VidPD_Oplata.CheckedChanged
        If RadioBtnExportTov_VidPD_Oplata.Checked = True Then
            RadioBtnExportTov_VidPD_Oplata.Text = "ПД -> Платежи"
        Else
            RadioBtnExportTov_VidPD_Oplata.Text = "ПД <- Платежи"
        End If
    End Sub

    ''' <summary>
    ''' As with imports, the direction choice is usable only while its kind is ticked.
    ''' </summary>
    Private Sub ChkExport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkExport.CheckedChanged
        RadioBtnExportTov_VidPD_Oplata.Enabled = ChkExport.Checked
        RadioBtnExportTov_VidOplata_PD.Enabled = ChkExport.Checked
    End Sub

    Private Sub RadioBtnExportUsl_VidPD_Oplata_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBtnExportUsl_VidPD_Oplata.CheckedChanged
        If RadioBtnExportUsl_VidPD_Oplata.Checked = True Then
            RadioBtnExportUsl_VidPD_Oplata.Text = "ПД -> Платежи"
        Else
            RadioBtnExportUsl_VidPD_Oplata.Text = "ПД <- Платежи"
        End If
    End Sub

    Private Sub ChkExportUsl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkExportUsl.CheckedChanged
        RadioBtnExportUsl_VidPD_Oplata.Enabled = ChkExportUsl.Checked
        RadioBtnExportUsl_VidOplata_PD.Enabled = ChkExportUsl.Checked
    End Sub

    Private Sub RadioBtnImportTov_VidOplata_PD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnImportTov_VidOplata_PD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnImportTov_VidPD_Oplata_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnImportTov_VidPD_Oplata.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnExportTov_VidPD_Oplata_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnExportTov_VidPD_Oplata.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnExportTov_VidOplata_PD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnExportTov_VidOplata_PD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub ChkImportUsl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkImportUsl.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnImportUsl_VidOplata_PD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnImportUsl_VidOplata_PD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnImportUsl_VidPD_Oplata_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnImportUsl_VidPD_Oplata.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub ChkExportUsl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkExportUsl.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnExportUsl_VidPD_Oplata_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnExportUsl_VidPD_Oplata.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtnExportUsl_VidOplata_PD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnExportUsl_VidOplata_PD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    '-=========================================================================================================
    Private Sub cmbDOGOVOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbDOGOVOR.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' From the contract combo, Enter moves straight to the start date box.
            txtDEND_C.Focus()
        End If
    End Sub
    '=========================================================================================================
    Private Sub txtDEND_C_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_C.TextChanged
        ' Runs on every text change, so input is filtered as it is typed. Formatting happens later
        ' in the LostFocus handler, before Check reads the text.
        FiltrInputDate(txtDEND_C)
    End Sub
    '=========================================================================================================
    Private Sub txtDEND_C_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_C.LostFocus
        ' Formats the start date when focus leaves the box, so btnPrint_Click copies the formatted
        ' text into DBEG.
        Common.FormatInputDate(txtDEND_C)
    End Sub
    '=========================================================================================================
    Private Sub txtDEND_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    '=========================================================================================================
    Private Sub txtDEND_PO_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDEND_PO.TextChanged
        FiltrInputDate(txtDEND_PO)
    End Sub
    '=========================================================================================================
    Private Sub txtDEND_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDEND_PO.LostFocus
        ' Same formatting for the end date before it is copied into DEND.
        FormatInputDate(txtDEND_PO)
    End Sub
    '=========================================================================================================
    Private Sub txtDEND_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDEND_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
    '-=========================================================================================================
    Private Sub btnFindDOGOVOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindDOGOVOR.Click
        ' False is passed here, unlike the True used for the resident combo. The button is enabled
        ' only when Fill_DOGOVOR_For_Otchet found real contracts.
        VELVATIX.REFRESH.FindInCmb(Me.cmbDOGOVOR, False)
    End Sub

    ''' <summary>
    ''' Enter on this button moves to the next tab stop like the other option controls, so the
    ''' keyboard path continues through the form.
    ''' </summary>
    Private Sub RadioBtnRaspred_Bez_Ost_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtnRaspred_Bez_Ost.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

End Class
End Namespace
