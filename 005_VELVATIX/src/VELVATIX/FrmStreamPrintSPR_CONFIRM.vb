' Collects a participant, a bank, an optional PS record, two optional date ranges and output
' choices, then stream-prints documents through FrmReportViewer. The three DataSets keep their
' rows in the same order as their combo items, so a combo's SelectedIndex is used directly as a
' row index. For cmbPS the index is shifted by one because of its leading "< все >" item. The
' print button runs Check, then MakeStreamPrint, which copies the selections into public Shared
' fields, counts matching rows with CheckExistsInfo, and after the user confirms, calls a report
' method once per chosen output. Changing the participant or the bank refills cmbPS and resets the
' PS choice.
Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmStreamPrintSPR_CONFIRM

    ''' <summary>
    ''' Ids copied from the selected rows by MakeStreamPrint and sent to the stored procedure. Zero
    ''' means none is chosen; PS_ID stays 0 while "&lt; все &gt;" is selected.
    ''' </summary>
    Public Shared RESIDENT_ID As Integer = 0
    Public Shared BANK_ID As Integer = 0
    Public Shared PS_ID As Integer = 0

    ''' <summary>
    ''' Date bounds as typed, trimmed. An empty string means no bound and is sent as NULL in
    ''' CheckExistsInfo. Either side of a range may be empty.
    ''' </summary>
    Public Shared D_PRED_C As String = ""
    Public Shared D_PRED_PO As String = ""
    Public Shared D_DOC_C As String = ""
    Public Shared D_DOC_PO As String = ""

    Public Shared FLAG_PROJECT As Integer = 1

    ''' <summary>
    ''' Set only when printing to a file; otherwise reset to "", "PDF" and "". When set, Path ends
    ''' with a backslash, so Path &amp; FileName is the full path that is checked after printing.
    ''' </summary>
    Public Shared FileName As String = ""
    Public Shared FileType As String = "PDF"
    Public Shared Path As String = ""

    ''' <summary>
    ''' Filled by the Read_* helpers in the same order as their combos' items. DS_PS row n matches
    ''' cmbPS item n + 1.
    ''' </summary>
    Dim DS_Residents As New DataSet
    Dim DS_Banks As New DataSet
    Dim DS_PS As New DataSet

    ''' <summary>
    ''' Result of CheckExistsInfo: -1 when the query failed, 0 when nothing matched, otherwise the
    ''' number of rows returned.
    ''' </summary>
    Dim CountPD As Integer = 0


    ''' <summary>
    ''' Loads participants first, then banks, then the PS list, then output defaults. A failed
    ''' participant or bank read exits early, so the file type list, path and check boxes below keep
    ''' their designer state.
    ''' </summary>
    Private Sub FrmStreamPrintSPR_CONFIRM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim errcode As Integer

        cmbResidents.Items.Clear()
        DS_Residents.Clear()
        errcode = Read_Residents(cmbResidents, DS_Residents)

        If Not errcode = 0 Then
            cmbResidents.Items.Clear()
            btnFindResident.Enabled = False
            Exit Sub
        End If
        ' Setting SelectedIndex raises cmbResidents_SelectedIndexChanged, which refills cmbPS
        ' before the banks are loaded. At that point only "< все >" is added.
        If cmbResidents.Items.Count = 1 Then cmbResidents.SelectedIndex = 0


        cmbBanks.Items.Clear()
        errcode = Read_Banks_DS(cmbBanks, DS_Banks)

        If Not errcode = 0 Then
            cmbBanks.Items.Clear()
            Exit Sub
        End If
        If cmbBanks.Items.Count = 1 Then cmbBanks.SelectedIndex = 0


        ' Called again once both combos are loaded, so an auto-selected participant and bank
        ' already bring in their PS list.
        Fill_PS_For_Otchet()


        ' Item order matters: MakeStreamPrint treats index 0 as PDF and any other index as DOC.
        ' SelectedIndex -1 makes Check demand an explicit choice when printing to a file.
        cmbFileType.Items.Clear()
        cmbFileType.Items.Add("Adobe Acrobat (*.pdf)")
        cmbFileType.Items.Add("Microsoft Word (*.doc)")
        cmbFileType.SelectedIndex = -1

        ' The folder is prefilled only if the global default path currently exists.
        If System.IO.Directory.Exists(gPathStreamPrint) Then tbPathToFile.Text = gPathStreamPrint

        ChkPrintToWindow.Checked = True
        ChkPrintToFile.Checked = True
        RadiobtnA.Checked = True
        PicA.Visible = True
        PicP.Visible = False

    End Sub

    Private Sub btnFindResident_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindResident.Click
        FindInCmb(cmbResidents, True)
    End Sub

    ''' <summary>
    ''' Returns True only when every test passes. Each failure shows a message, focuses the
    ''' offending control and uses Exit Function, which leaves the default False as the result.
    ''' </summary>
    Private Function Check() As Boolean

        If cmbResidents.SelectedIndex < 0 Then
            Beep()
            MsgBox("Не выбран Участник ВЭД.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbResidents.Focus()
            Exit Function
        End If

        If cmbBanks.SelectedIndex < 0 Then
            Beep()
            MsgBox("Не выбран Уполномоченный Банк.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbBanks.Focus()
            Exit Function
        End If

        ' Tests the text, not the index. cmbPS is empty only after Fill_PS_For_Otchet cleared it
        ' on a read error, because otherwise "< все >" is present.
        If cmbPS.Text.Trim.Length = 0 Then
            Beep()
            MsgBox("Не выбран Паспорт сделки.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            cmbPS.Focus()
            Exit Function
        End If

        ' Order is checked only when both bounds are filled. For example, 10.05 to 01.05 of the
        ' same year is rejected, while a single bound passes.
        If tbD_PRED_C.Text.Trim.Length > 0 And tbD_PRED_PO.Text.Trim.Length > 0 Then
            If FormatDateForEqual(tbD_PRED_C.Text) > FormatDateForEqual(tbD_PRED_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                tbD_PRED_C.Focus()
                Exit Function
            End If
        End If

        If tbD_DOC_C.Text.Trim.Length > 0 And tbD_DOC_PO.Text.Trim.Length > 0 Then
            If FormatDateForEqual(tbD_DOC_C.Text) > FormatDateForEqual(tbD_DOC_PO.Text) Then
                Beep()
                MsgBox("Неверный диапазон дат.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                tbD_DOC_C.Focus()
                Exit Function
            End If
        End If

        ' At least one of window, printer or file must be chosen. This test has no Beep, unlike
        ' the others.
        If ChkPrintToPrinter.Checked = False And ChkPrintToFile.Checked = False And ChkPrintToWindow.Checked = False Then
            MsgBox("Выберите способ печати.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
            ChkPrintToWindow.Focus()
            Exit Function
        End If

        If ChkPrintToFile.Checked = True Then
            If cmbFileType.SelectedIndex < 0 Then
                Beep()
                MsgBox("Укажите Тип файла.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                cmbFileType.Focus()
                Exit Function
            End If
            If tbPathToFile.Text.Trim.Length = 0 Then
                Beep()
                MsgBox("Укажите Каталог для файлов с печатными формами.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                tbPathToFile.Focus()
                Exit Function
            Else
                Try
                    Dim p As String = ""

                    ' A trailing backslash is removed before Dir with attribute 16, which looks
                    ' for a directory. For example, "C:\Out\" becomes "C:\Out". An empty result
                    ' from Dir means the folder was not found.
                    If tbPathToFile.Text.Substring(tbPathToFile.Text.Trim.Length - 1, 1) = "\" Then
                        p = tbPathToFile.Text.Trim.Substring(0, tbPathToFile.Text.Trim.Length - 1)
                    Else
                        p = tbPathToFile.Text.Trim
                    End If
                    If (Len(Trim(Dir(p, 16))) = 0) Then
                        Beep()
                        MsgBox("Указанный каталог не найден.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                        tbPathToFile.Focus()
                        Exit Function
                    End If

                Catch ex As Exception
                    Beep()
                    MsgBox("Указанный каталог не найден.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    tbPathToFile.Focus()
                    Exit Function
                End Try
            End If
        End If


        Check = True

    End Function

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        ' Inputs and buttons stay disabled while MakeStreamPrint runs on the UI thread, and are
        ' enabled again after it returns or fails.
        GB1.Enabled = False
        GB2.Enabled = False
        btnPrint.Enabled = False
        BtnExit.Enabled = False

        Cursor.Current = Cursors.WaitCursor

        Try
            MakeStreamPrint()
        Finally
            GB1.Enabled = True
            GB2.Enabled = True
            btnPrint.Enabled = True
            BtnExit.Enabled = True

            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Runs the whole print after validation. It copies the criteria into the Shared fields, counts
    ''' the matching rows, asks for confirmation, builds the file name, calls the report methods and
    ''' reports the outcome.
    ''' </summary>
    Private Sub MakeStreamPrint()

        'устанавливаем значения переменных !!!!!

        If Check() = False Then Exit Sub


        ' Participant and bank ids come from the combos' rows. They are reset first, so a stale
        ' value from an earlier run can't leak through.
        RESIDENT_ID = 0
        If cmbResidents.SelectedIndex >= 0 Then RESIDENT_ID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex).Item("RESIDENT_ID")
        BANK_ID = 0
        If cmbBanks.SelectedIndex >= 0 Then BANK_ID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")

        PS_ID = 0
        ' Index 0 is "< все >", so a specific PS starts at index 1 and maps to DS_PS row index -
        ' 1; for example, item 3 is row 2. The PS row's RESIDENT_ID then overrides the one taken
        ' from cmbResidents.
        If cmbPS.SelectedIndex > 0 Then
            PS_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("PS_ID")
            RESIDENT_ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex - 1).Item("RESIDENT_ID")
        End If

        D_PRED_C = tbD_PRED_C.Text.Trim
        D_PRED_PO = tbD_PRED_PO.Text.Trim

        D_DOC_C = tbD_DOC_C.Text.Trim
        D_DOC_PO = tbD_DOC_PO.Text.Trim

        If ChkProjects.Checked = True Then
            FLAG_PROJECT = 1
        Else
            FLAG_PROJECT = 0
        End If

        ' CheckExistsInfo overwrites CountPD. A value of -1 means its error was already shown, so
        ' the method exits silently.
        CountPD = 0
        CheckExistsInfo()

        If CountPD = -1 Then Exit Sub
        If CountPD = 0 Then
            MsgBox("Информация по заданным критериям отбора не найдена.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        If CountPD > 0 Then
            Dim a As Integer
            ' MsgBox returns 1 only for OK. Cancel or closing the box stops the print.
            a = MsgBox("По заданным критериям найдено Подтверждающих документов: " & CountPD.ToString & vbCrLf & "Продолжить потоковую печать Справок о ПД?" & vbCrLf, MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Запрос на подтверждение операции")
            If a <> 1 Then
                Exit Sub
            End If
        End If

        If ChkPrintToFile.Checked = True Then

            ' The name is "СПД_", the trimmed INN, characters 0–3 and 5–8 of the trimmed REGNB (so
            ' the character at index 4 is dropped), "_", then a timestamp to the second. For
            ' example, REGNB "ABCD-EFGH" gives "ABCDEFGH". Two runs within the same second produce
            ' the same name.
            FileName = "СПД_" & Trim(DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex).Item("INN")) & "_" & DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("REGNB").Trim.Substring(0, 4) & DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("REGNB").Trim.Substring(5, 4) & "_"
            FileName = FileName & Format(Now(), "yyyyMMddHHmmss")
            If cmbFileType.SelectedIndex = 0 Then
                FileName = FileName & ".pdf"
                FileType = "PDF"
            Else
                FileName = FileName & ".doc"
                FileType = "DOC"
            End If

            ' Adds a backslash if it is missing, so concatenating with FileName always yields a
            ' valid full path.
            If tbPathToFile.Text.Trim.Length > 0 Then
                If tbPathToFile.Text.Trim.Substring(tbPathToFile.Text.Trim.Length - 1, 1) <> "\" Then
                    Path = tbPathToFile.Text.Trim & "\"
                Else
                    Path = tbPathToFile.Text.Trim
                End If
            End If

        Else
            FileName = ""
            FileType = "PDF"
            Path = ""
        End If


        ' RadioBtn_138I selects the _138I report variant. The first argument is 0 for window, 1
        ' for printer and 2 for file. The second argument is "P" when RadiobtnP is checked,
        ' otherwise "A". Each checked output makes its own call, so choosing all three runs the
        ' report three times.
        If RadioBtn_138I.Checked Then
            If ChkPrintToWindow.Checked = True Then
                ' In window mode a new FrmReportViewer is shown before the Shared print method is
                ' called.
                Dim Frm As New FrmReportViewer
                Frm.Text = "Потоковая печать Справок о ПД"
                Frm.Show()
                FrmReportViewer.Print_SPR_CONFIRM_STREAM_138I(0, IIf(RadiobtnP.Checked, "P", "A"))
            End If
            If ChkPrintToPrinter.Checked = True Then
                FrmReportViewer.Print_SPR_CONFIRM_STREAM_138I(1, IIf(RadiobtnP.Checked, "P", "A"))
            End If
            If ChkPrintToFile.Checked = True Then
                FrmReportViewer.Print_SPR_CONFIRM_STREAM_138I(2, IIf(RadiobtnP.Checked, "P", "A"))
            End If
        Else
            If ChkPrintToWindow.Checked = True Then
                Dim Frm As New FrmReportViewer
                Frm.Text = "Потоковая печать Справок о ПД"
                Frm.Show()
                FrmReportViewer.Print_SPR_CONFIRM_STREAM(0, IIf(RadiobtnP.Checked, "P", "A"))
            End If
            If ChkPrintToPrinter.Checked = True Then
                FrmReportViewer.Print_SPR_CONFIRM_STREAM(1, IIf(RadiobtnP.Checked, "P", "A"))
            End If
            If ChkPrintToFile.Checked = True Then
                FrmReportViewer.Print_SPR_CONFIRM_STREAM(2, IIf(RadiobtnP.Checked, "P", "A"))
            End If
        End If

        ' The printer message is shown unconditionally after the call, with no result check.
        If ChkPrintToPrinter.Checked = True Then
            MsgBox("Печать документов выполнена.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
        End If
        If ChkPrintToFile.Checked = True Then
            ' Success of file output is judged only by whether the file now exists at Path &
            ' FileName.
            If System.IO.File.Exists(Path & FileName) Then
                MsgBox("Сформирован файл: " & Path & FileName, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Else
                MsgError("Ощибка при формировании файла потоковой печати Справок о ПД: " & vbCrLf & Path & FileName, "Сообщение об ошибке")
            End If
        End If

    End Sub

    Private Sub CheckExistsInfo()

        Dim ds As New DataSet

        CountPD = 0

        Try
            Dim SqlDA As New SqlDataAdapter( _
                          "EXECUTE U_CRP_SPR_CONFIRM_STREAM  @RESIDENT_ID          = " & RESIDENT_ID & _
                                                        ", @BANK_ID              = " & BANK_ID & _
                                                        ", @PS_ID                = " & PS_ID & _
                                                        ", @FLAG_PROJECT         = " & FLAG_PROJECT & _
                                                        ", @PRIZ_138             = " & IIf(RadioBtn_138I.Checked, "'1'", "'0'") & _
                           " , @D_PRED_C             = " & IIf(D_PRED_C.Trim.Length = 0, "NULL", FormatDateForSQL(D_PRED_C.Trim)) & _
                                                        ", @D_PRED_PO            = " & IIf(D_PRED_PO.Trim.Length = 0, "NULL", FormatDateForSQL(D_PRED_PO.Trim)) & _
                                                        ", @D_DOC_C              = " & IIf(D_DOC_C.Trim.Length = 0, "NULL", FormatDateForSQL(D_DOC_C.Trim)) & _
                                                        ", @D_DOC_PO             = " & IIf(D_DOC_PO.Trim.Length = 0, "NULL", FormatDateForSQL(D_DOC_PO.Trim)), _
                                                          gConString)

            SqlDA.Fill(ds)

            CountPD = ds.Tables(0).Rows.Count


        Catch ex As Exception
            MsgError("Ошибка при выполнении хранимой процедуры U_CRP_SPR_CONFIRM_STREAM: " & vbCrLf & ex.Message.ToString, Me.Text)
            CountPD = -1
            Exit Sub
        Finally
            ' Runs on success and failure alike, including after the Exit Sub in the Catch block.
            gConString.Close()
        End Try

    End Sub

    Private Sub BtnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter characters are marked handled so they are not processed further.
    ''' </summary>
    Private Sub FrmStreamPrintSPR_CONFIRM_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus through a fixed chain: participant, bank, PS, then the first date box. The
    ''' remaining controls follow the tab order.
    ''' </summary>
    Private Sub cmbResidents_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbResidents.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbBanks.Focus()
        End If
    End Sub

    Private Sub cmbResidents_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbResidents.KeyPress
        If e.KeyChar = vbCr Then
            e.Handled = True
        End If
    End Sub

    Private Sub tbD_PRED_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' SelectNextControl moves forward through tab stops only, includes nested controls and
            ' wraps around past the last one.
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Each date box calls FiltrInputDate on every text change and FormatInputDate when focus
    ''' leaves. The same pair is repeated for all four date boxes.
    ''' </summary>
    Private Sub tbD_PRED_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_C.LostFocus
        FormatInputDate(tbD_PRED_C)
    End Sub

    Private Sub tbD_PRED_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_C.TextChanged
        FiltrInputDate(tbD_PRED_C)
    End Sub

    Private Sub tbD_PRED_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_PRED_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_PRED_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_PO.LostFocus
        FormatInputDate(tbD_PRED_PO)
    End Sub

    Private Sub tbD_PRED_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_PRED_PO.TextChanged
        FiltrInputDate(tbD_PRED_PO)
    End Sub

    Private Sub tbD_DOC_C_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_DOC_C.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_DOC_C_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC_C.LostFocus
        FormatInputDate(tbD_DOC_C)
    End Sub

    Private Sub tbD_DOC_C_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC_C.TextChanged
        FiltrInputDate(tbD_DOC_C)
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to tbD_DOC_PO.
    ''' </summary>
    Private Sub tbD_CLOSE_PO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbD_DOC_PO.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub tbD_DOC_PO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC_PO.LostFocus
        FormatInputDate(tbD_DOC_PO)
    End Sub

    Private Sub tbD_DOC_PO_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbD_DOC_PO.TextChanged
        FiltrInputDate(tbD_DOC_PO)
    End Sub

    ''' <summary>
    ''' The file type, folder and browse controls are usable only while file output is checked,
    ''' which is also the only case in which Check validates them.
    ''' </summary>
    Private Sub ChkPrintToFile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkPrintToFile.CheckedChanged
        LblFileType.Enabled = ChkPrintToFile.Checked
        cmbFileType.Enabled = ChkPrintToFile.Checked
        LblPathToFile.Enabled = ChkPrintToFile.Checked
        tbPathToFile.Enabled = ChkPrintToFile.Checked
        BtnFolderBrowser.Enabled = ChkPrintToFile.Checked
    End Sub

    ''' <summary>
    ''' Opens the dialog at the current folder when that folder exists. The trailing backslash is
    ''' removed first so Dir with attribute 16 can find it. Any Dir exception is ignored and the
    ''' dialog opens at its default location.
    ''' </summary>
    Private Sub BtnFolderBrowser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFolderBrowser.Click

        Dim str As String = tbPathToFile.Text.Trim

        If str.Length > 0 Then
            If str.Substring(str.Length - 1, 1) = "\" Then str = str.Substring(0, str.Length - 1)
            Try
                ' The Integer length is converted to Boolean, so any non-zero length counts as
                ' True.
                If Dir(str, 16).Trim.Length Then FolderBrowserDialog1.SelectedPath = str
            Catch ex As Exception
            End Try
        End If
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            tbPathToFile.Text = FolderBrowserDialog1.SelectedPath
        End If
        FolderBrowserDialog1.Dispose()

    End Sub

    Private Sub cmbBanks_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbBanks.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbPS.Focus()
        End If
    End Sub

    Private Sub btnFindPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindPS.Click
        FindInCmb(cmbPS, False)
    End Sub

    Private Sub cmbPS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbPS.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            tbD_PRED_C.Focus()
        End If
    End Sub

    Private Sub ChkProjects_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkProjects.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub ChkPrintToPrinter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkPrintToPrinter.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' When file output is off, the file controls are disabled, so Enter jumps back to the
    ''' participant combo instead of moving to the next control.
    ''' </summary>
    Private Sub ChkPrintToFile_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkPrintToFile.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If ChkPrintToFile.Checked = True Then
                Me.SelectNextControl(sender, True, True, True, True)
            Else
                cmbResidents.Focus()
            End If
        End If
    End Sub

    Private Sub cmbFileType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFileType.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter wraps from the last file control back to the start of the chain.
    ''' </summary>
    Private Sub tbPathToFile_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tbPathToFile.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds cmbPS with "&lt; все &gt;" at index 0, so DS_PS rows sit one position after their
    ''' items. PS records are loaded only when both a participant and a bank are selected. A read
    ''' error clears the combo, including "&lt; все &gt;", and Check then blocks printing.
    ''' </summary>
    Private Sub Fill_PS_For_Otchet()

        Dim ResidentID As Integer = 0
        Dim BankID As Integer = 0
        Dim errcode As Integer = 0
        Dim PsReturn As String = "0"

        cmbPS.Items.Clear()
        cmbPS.Items.Add("< все >")
        cmbPS.SelectedIndex = 0

        If cmbResidents.SelectedIndex >= 0 And cmbBanks.SelectedIndex >= 0 Then
            ResidentID = DS_Residents.Tables(0).Rows(cmbResidents.SelectedIndex).Item("RESIDENT_ID")
            BankID = DS_Banks.Tables(0).Rows(cmbBanks.SelectedIndex).Item("BANK_ID")
            errcode = Read_PS_For_Otchet2(cmbPS, DS_PS, ResidentID, 0, BankID, PsReturn, 0)
            If errcode = 0 Then
                cmbPS.SelectedIndex = 0
            Else
                cmbPS.Items.Clear()
            End If
        End If

        ' The PS search button is enabled only when real PS items follow "< все >".
        If cmbPS.Items.Count > 1 Then
            btnFindPS.Enabled = True
        Else
            btnFindPS.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Both selection handlers refill cmbPS, so any earlier PS choice returns to "&lt; все &gt;".
    ''' </summary>
    Private Sub cmbResidents_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbResidents.SelectedIndexChanged
        Fill_PS_For_Otchet()
    End Sub

    Private Sub cmbBanks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBanks.SelectedIndexChanged
        Fill_PS_For_Otchet()
    End Sub

    Private Sub RadiobtnP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnP.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Enter on the last radio button wraps focus back to the participant combo.
    ''' </summary>
    Private Sub RadiobtnA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadiobtnA.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            cmbResidents.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each picture is visible only while its radio button is checked.
    ''' </summary>
    Private Sub RadiobtnP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadiobtnP.CheckedChanged
        If RadiobtnP.Checked Then PicP.Visible = True Else PicP.Visible = False
    End Sub

    Private Sub RadiobtnA_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadiobtnA.CheckedChanged
        If RadiobtnA.Checked Then PicA.Visible = True Else PicA.Visible = False
    End Sub

    Private Sub ChkPrintToWindow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ChkPrintToWindow.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub btnFindBanks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindBanks.Click
        FindInCmb(cmbBanks, True)
    End Sub
    ''' <summary>
    ''' With RadioBtn_138I checked, "A" is forced and RadiobtnP is disabled, so the _138I report
    ''' always receives "A". Unchecking RadioBtn_138I re-enables RadiobtnP but leaves the current
    ''' choice as it is.
    ''' </summary>
    Private Sub RadioBtn_138I_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioBtn_138I.CheckedChanged
        If RadioBtn_138I.Checked Then
            RadiobtnA.Checked = True
            RadiobtnP.Enabled = False
            PicA.Visible = True
            PicP.Visible = False
        Else
            RadiobtnP.Enabled = True
        End If
    End Sub

    Private Sub RadioBtn_138I_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtn_138I.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub RadioBtn_258P_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RadioBtn_258P.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub
End Class
End Namespace
