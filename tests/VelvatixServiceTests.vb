Imports System.Diagnostics
Imports System.IO

''' <summary>
''' VELVATIX's service functions: the system calendar, the global searches stepping through their hits,
''' stream printing through the Crystal stand-in, the print and form settings of Сервис → Настройка kept across a
''' restart, document images, export of a list to Excel and the search in a combo, against db/60_service.sql.
''' The user is USER1 of db/00_base.sql. The tests start behind the licence check: FrmMain loads and its check
''' refuses the test participants (their keys are placeholders); then participant 1 is put into FrmMain's
''' participant combos the way Load_CmbResidents does after a passed check.
''' </summary>
Public Class VelvatixServiceTests
    Private Shared main As VELVATIX.FrmMain
    ' Numbers of this run's PS and documents stay apart from earlier runs' rows.
    Private Shared ReadOnly Tag As String = (Date.Now.Ticks \ 10000000 Mod 100000000).ToString("00000000")
    Private Const SettingsVariable As String = "VELVATIX_SERVICE_SET"

    Public Sub New()
        If main Is Nothing Then
            Logon("USER1", "user1", If(Environment.GetEnvironmentVariable(SettingsVariable),
                                       Path.Combine(Path.GetTempPath(), "velvatix_svc_" & Guid.NewGuid().ToString("N") & ".SET")))
            main = ShowMain()
            App.GetType("VELVATIX.VK", True).GetField("FFrmMain").SetValue(Nothing, main)
        End If
        SetGlobal("gUserRole", "USER")
        ChooseParticipant()
    End Sub

    Private Shared Sub Press(form As Control, button As String)
        Find(Of Button)(form, button).PerformClick()
    End Sub

    ' A menu item of FrmMain.
    Private Shared Sub Click(name As String)
        Menu(main, name).PerformClick()
        Application.DoEvents()
    End Sub

    ' An action on a dialog, run from the dialog's own message loop once the dialog is on top, so that the boxes
    ' it opens are answered.
    Private Shared Function Later(ByVal act As Action(Of Form)) As Action(Of Form)
        Return Sub(f As Form)
                   Dim t As New Timer With {.Interval = 50}
                   AddHandler t.Tick, Sub()
                                          If Application.OpenForms(Application.OpenForms.Count - 1) IsNot f Then Return
                                          t.Stop()
                                          t.Dispose()
                                          act(f)
                                      End Sub
                   t.Start()
               End Sub
    End Function

    ' A contract of participant 1 (kind 3) and its PS (identified by 258-П), made the main window's current PS.
    Private Shared Function NewPs(nKontr As String) As Integer
        Dim id As Integer = CInt(Query("SELECT COALESCE(MAX(PS_ID), 0) + 1 FROM PS WHERE RESIDENT_ID = 1").Rows(0)(0))
        Dim t As DataTable = Query("EXECUTE U_DOGOVOR_INSERT @RESIDENT_ID = 1, @DOG_ID = 0, @VID_KONTR = '3', @N_KONTR = @p0," &
                                   " @D_KONTR = '20240110', @PARTNER_ID = 1, @KVALK = '840', @SUMK = 5000.00, @USER_ID = 'USER1', @RC = 0",
                                   nKontr & "/" & id)
        Query("INSERT INTO PS (RESIDENT_ID, PS_ID, DOG_ID, DOG_NPP, BANK_ID, PARTNER_ID, N_PS, D_PS, PRIZ_138, N_KONTR, D_KONTR, KVALK, SUMK, INN)" &
              " SELECT 1, @p0, d.DOG_ID, d.DOG_NPP, 1, d.PARTNER_ID, @p1, '2024-02-01', '0', d.N_KONTR, d.D_KONTR, d.KVALK, d.SUMK, '7701000001'" &
              " FROM DOGOVOR d WHERE d.RESIDENT_ID = 1 AND d.DOG_ID = @p2 AND d.DOG_NPP = 1",
              id, Tag.Substring(0, 5) & id.ToString("000") & "/1481/0000/1/0", CInt(t.Rows(0)("DOG_ID")))
        VELVATIX.FrmMain.Load_CmbPS(id)
        Return id
    End Function

    ' A document of certificate spr of the PS (KOR '*' a correction).
    Private Shared Function NewPd(ps As Integer, spr As Object, npp As Integer, gtd As String, Optional kor As Object = Nothing) As Integer
        Query("INSERT INTO SPR_CONFIRM (RESIDENT_ID, PS_ID, SPR_ID, NPP, BANK_ID, PRIZ_138, KODD, D_DOC, N_GTD, VALK, SUMK, KOR, D_PRED)" &
              " VALUES (1, @p0, @p1, @p2, 1, '0', '01_01', '2024-03-05', @p3, '840', 100, @p4, '2024-03-20')",
              ps, If(spr, DBNull.Value), npp, gtd, If(kor, DBNull.Value))
        Return CInt(Query("SELECT MAX(PD_ID) FROM SPR_CONFIRM").Rows(0)(0))
    End Function

    ' Printed listings (the Crystal stand-in's PrintToPrinter) that appeared since the given moment.
    Private Shared Function PrintedSince(before As HashSet(Of String)) As List(Of String)
        Return Directory.GetFiles(Path.GetTempPath(), "*.prn.txt").Where(Function(p) Not before.Contains(p)).
            Select(Function(p) Path.GetFileName(p)).ToList()
    End Function

    Private Shared Function Printed() As HashSet(Of String)
        Return New HashSet(Of String)(Directory.GetFiles(Path.GetTempPath(), "*.prn.txt"))
    End Function

    ' A working day is made non-working and shown bold; setting it non-working again is refused, and an
    ' auditor may look but not save.
    <Fact>
    Public Sub CalendarDayIsSetNonWorkingOnceAndAuditOnlyReads()
        Dim day As New Date(2024, 5, 15)   ' a Wednesday
        Query("DELETE FROM CALENDAR WHERE DATE_HW = @p0", day)
        Dim bold As Boolean
        Dim auditSave As Boolean = True
        Try
            Using answer As New DialogAnswer(Later(Sub(f)
                                                       Find(Of MonthCalendar)(f, "MonthCalendar1").SetDate(day)
                                                       Find(Of RadioButton)(f, "rbNoWorkDay").Checked = True
                                                       Press(f, "btnSave")
                                                       bold = Find(Of MonthCalendar)(f, "MonthCalendar1").BoldedDates.Contains(day)
                                                       Find(Of RadioButton)(f, "rbWorkDay").Checked = True
                                                       Find(Of RadioButton)(f, "rbNoWorkDay").Checked = True
                                                       Press(f, "btnSave")
                                                       SetGlobal("gUserRole", "AUDIT")
                                                       Find(Of RadioButton)(f, "rbWorkDay").Checked = True
                                                       auditSave = Find(Of Button)(f, "btnSave").Enabled
                                                       f.Close()
                                                   End Sub), DialogResult.OK, DialogResult.OK)
                Click("MnuSystemCalendar")
                Assert.Equal("Изменения внесены в Календарь системы.", answer.Texts(1))
                Assert.Equal("Ошибка коррекции Календаря системы.", answer.Texts(2))
            End Using
            Assert.True(bold)
            Assert.False(auditSave)
            Assert.Equal("H", CStr(Query("EXECUTE U_CALENDAR_SELECT").Select("DATE_HW = #2024-05-15#")(0)("STATUS")))
        Finally
            Query("DELETE FROM CALENDAR WHERE DATE_HW = @p0", day)
        End Try
    End Sub

    ' Each global search steps down and up through its hits, placing the main window (and the list opened)
    ' on each; a search without hits says so.
    <Fact>
    Public Sub GlobalSearchesStepThroughTheirHits()
        Dim kontr As String = "SVC-" & Tag
        Dim ps1 As Integer = NewPs(kontr)
        Dim ps2 As Integer = NewPs(kontr)
        Dim pd1 As Integer = NewPd(ps1, Nothing, 1, "GTD-" & Tag)
        Dim pd2 As Integer = NewPd(ps2, Nothing, 1, "GTD-" & Tag)
        Dim dogs As List(Of Integer) = (From p In {ps1, ps2} Select CInt(Query("SELECT DOG_ID FROM PS WHERE RESIDENT_ID = 1 AND PS_ID = @p0", p).Rows(0)(0))).ToList()
        Dim current As Func(Of Integer) = Function() CInt(VELVATIX.FrmMain.FCmbPS_ID.Text)
        Assert.Equal({ps1, ps2, ps1}, Steps("MnuSSPS", "tbN_KONTR", kontr, current))
        current = Function() CInt(Run("VELVATIX.REFRESH", "GetCurDOGOVOR_ID"))
        Assert.Equal({dogs(0), dogs(1), dogs(0)}, Steps("MnuSSDOGOVOR", "tbN_KONTR", kontr, current))
        current = Function() CInt(Run("VELVATIX.REFRESH", "GetCurPD_ID"))
        Assert.Equal({pd1, pd2, pd1}, Steps("MnuSSSpr_Confirm", "tbN_GTD", "GTD-" & Tag, current))

        Dim none As New List(Of String)
        For Each s As String() In {New String() {"MnuSSPS", "tbN_PS"}, New String() {"MnuSSSpr_Confirm", "tbN_GTD"}}
            Using answer As New DialogAnswer(Later(Sub(f)
                                                       Find(Of TextBox)(f, s(1)).Text = "NONE-" & Tag
                                                       Press(f, "btnFind")
                                                       f.Close()
                                                   End Sub), DialogResult.OK)
                Click(s(0))
                none.Add(answer.Texts(1))
            End Using
        Next
        Assert.Equal({"Паспорт сделки не найден. Уточните контекст поиска.", "Подтверждающий документ не найден. Проверьте контекст поиска."}, none)
        ' The lists the searches opened are closed (hidden), so that they do not reload behind later tests.
        For Each list As Form In {VELVATIX.FrmMain.FFrmListPS, VELVATIX.FrmMain.FFrmDOGOVOR, VELVATIX.FrmMain.FFrmPD}
            list.Close()
        Next
    End Sub

    ' A search dialog of Сервис → Глобальный поиск: finds by the text given, then steps down and up; the current
    ' document after each step.
    Private Shared Function Steps(menu As String, box As String, text As String, current As Func(Of Integer)) As List(Of Integer)
        Dim seen As New List(Of Integer)
        Dim down As Boolean = True
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Find(Of TextBox)(f, box).Text = text
                                                   Press(f, "btnFind")
                                                   seen.Add(current())
                                                   Press(f, "btnFindDown")
                                                   seen.Add(current())
                                                   down = Find(Of Button)(f, "btnFindDown").Enabled
                                                   Press(f, "btnFindUp")
                                                   seen.Add(current())
                                                   f.Close()
                                               End Sub))
            Click(menu)
        End Using
        Assert.False(down)   ' the second hit is the last
        Return seen
    End Function

    ' Stream printing for the current PS prints its PS, VBK (its section II given the PS) and the certificates
    ' ticked.
    <Fact>
    Public Sub StreamPrintOfTheCurrentPsPrintsItsDocuments()
        Dim ps As Integer = NewPs("SVC-PRINT-" & Tag)
        NewPd(ps, 1, 1, "GTD-P-" & Tag, "*")
        Query("INSERT INTO SPR_VAL_OPR (RESIDENT_ID, SPR_ID, NPP, PRIZ_138, BANK_ID, PS_ID, KODOP, VALP, SUMP, D_PRED)" &
              " SELECT 1, COALESCE(MAX(SPR_ID), 0) + 1, 1, '0', 1, @p0, '10100', '840', 50, '2024-03-25' FROM SPR_VAL_OPR WHERE RESIDENT_ID = 1", ps)
        Dim before As HashSet(Of String) = Printed()
        Dim items As New List(Of String)
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Dim list As CheckedListBox = Find(Of CheckedListBox)(f, "ChkListSPR")
                                                   items.AddRange(list.Items.Cast(Of Object)().Select(Function(i) i.ToString()))
                                                   Press(f, "btnSelectAllSPR")
                                                   Press(f, "btnPrint")
                                                   f.Close()
                                               End Sub))
            Click("MnuStreamPrint_CurPS")
        End Using
        Assert.Equal(2, items.Count)
        Assert.Equal("СПД № 1 от 20.03.2024  (с признаком корректировки)", items(0))
        Assert.StartsWith("СBO № ", items(1))
        Dim files As List(Of String) = PrintedSince(before)
        For Each report As String In {"PS_Contract_", "VBK_1_", "SPR_CONFIRM_", "SPR_VAL_OPR_"}
            Assert.Contains(files, Function(n) n.StartsWith(report))
        Next
        Dim vbk As String = File.ReadAllText(Path.Combine(Path.GetTempPath(), files.First(Function(n) n.StartsWith("VBK_1_"))))
        Assert.Contains("@RESIDENT_ID [Раздел_II] = 1" & vbCrLf & "  @PS_ID [Раздел_II] = " & ps & vbCrLf, vbk)
    End Sub

    ' FrmFindInCmb, shown again after each search until it is closed: searches down for each text in turn, then
    ' closes.
    Private Shared Function SearchDown(ParamArray texts() As String) As Action(Of Form)
        Dim queue As New Queue(Of String)(texts)
        Dim [next] As Action(Of Form) = Sub(f)
                                            If queue.Count = 0 Then
                                                Press(f, "btnExit")
                                                Return
                                            End If
                                            Find(Of TextBox)(f, "tbFindText").Text = queue.Dequeue()
                                            Press(f, "btnFindDown")
                                        End Sub
        Return Later(Sub(f)
                         AddHandler f.VisibleChanged, Sub(sender, e)
                                                          If f.Visible Then f.BeginInvoke([next], f)
                                                      End Sub
                         [next](f)
                     End Sub)
    End Function

    ' Stream printing of PS and VBK over a list prints the PS ticked; the participant is found in its
    ' combo by FrmFindInCmb, which says so when a text is not there.
    <Fact>
    Public Sub StreamPrintOfPsAndVbkPrintsTheListTicked()
        Dim ps As Integer = NewPs("SVC-LIST-" & Tag)
        Dim nPs As String = CStr(Query("SELECT N_PS FROM PS WHERE RESIDENT_ID = 1 AND PS_ID = @p0", ps).Rows(0)(0)).Substring(0, 8)
        Dim before As HashSet(Of String) = Printed()
        Dim participant As String = Nothing
        Dim listed As New List(Of String)
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Press(f, "btnFindResident")
                                                   participant = Find(Of ComboBox)(f, "cmbResidents").Text
                                                   Find(Of TextBox)(f, "tbN_PS_BEG").Text = nPs
                                                   Find(Of TextBox)(f, "tbN_PS_END").Text = nPs
                                                   Press(f, "BtnFilter")
                                                   Dim grid As DataGrid = Find(Of DataGrid)(f, "GridPrintDoc")
                                                   For Each r As DataRow In CType(grid.DataSource, DataSet).Tables("PRINT_DOC").Rows
                                                       listed.Add(r("N_PS").ToString())
                                                   Next
                                                   Press(f, "btnSelectAll")
                                                   Press(f, "btnPrint")
                                                   f.Close()
                                               End Sub), SearchDown("Первый экспорт", "нет такого"), DialogResult.OK, DialogResult.OK, DialogResult.OK)
            Click("MnuStreamPrintDoc")
            Assert.Equal("Информация не найдена." & vbCrLf & "Проверьте контекст и направление поиска.", answer.Texts(2))
            Assert.StartsWith("Выбрано 1 ПС.", answer.Texts(3))
            Assert.Equal("Печать документов успешно выполнена.", answer.Texts(4))
        End Using
        Assert.Contains("Первый экспортёр", participant)
        Assert.Equal({nPs & "/1481/0000/1/0"}, listed)
        Dim files As List(Of String) = PrintedSince(before)
        Assert.Contains(files, Function(n) n.StartsWith("PS_Contract_"))
        Assert.Contains(files, Function(n) n.StartsWith("VBK_1_"))
    End Sub

    ' Stream printing of certificates of supporting documents counts the documents chosen and prints them.
    <Fact>
    Public Sub StreamPrintOfCertificatesPrintsTheDocumentsChosen()
        Dim ps As Integer = NewPs("SVC-SPD-" & Tag)
        NewPd(ps, 1, 1, "GTD-S1-" & Tag)
        NewPd(ps, 1, 2, "GTD-S2-" & Tag)
        Dim nPs As String = CStr(Query("SELECT N_PS FROM PS WHERE RESIDENT_ID = 1 AND PS_ID = @p0", ps).Rows(0)(0))
        Dim before As HashSet(Of String) = Printed()
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Dim residents As ComboBox = Find(Of ComboBox)(f, "cmbResidents")
                                                   residents.SelectedIndex = residents.FindString("Общество с ограниченной ответственностью ""Первый")
                                                   Dim banks As ComboBox = Find(Of ComboBox)(f, "cmbBanks")
                                                   banks.SelectedIndex = banks.FindString("Публичное акционерное общество ""Сбербанк")
                                                   Dim list As ComboBox = Find(Of ComboBox)(f, "cmbPS")
                                                   list.SelectedIndex = list.FindStringExact(nPs)
                                                   Find(Of RadioButton)(f, "RadioBtn_258P").Checked = True
                                                   Find(Of CheckBox)(f, "ChkPrintToWindow").Checked = False
                                                   Find(Of CheckBox)(f, "ChkPrintToFile").Checked = False
                                                   Find(Of CheckBox)(f, "ChkPrintToPrinter").Checked = True
                                                   Press(f, "btnPrint")
                                                   f.Close()
                                               End Sub), DialogResult.OK, DialogResult.OK)
            Click("MnuStreamPrintSPR_CONFIRM")
            Assert.StartsWith("По заданным критериям найдено Подтверждающих документов: 2", answer.Texts(1))
            Assert.Equal("Печать документов выполнена.", answer.Texts(2))
        End Using
        Dim printedNow As List(Of String) = PrintedSince(before)
        Dim listing As String = File.ReadAllText(Path.Combine(Path.GetTempPath(), printedNow.Single(Function(n) n.StartsWith("SPR_CONFIRM_STREAM_"))))
        Assert.Contains("@PS_ID = " & ps, listing)
        Assert.Contains("@FLAG_PROJECT = 1", listing)
    End Sub

    ' The links to images of the current PS: one is added with its preview, edited (a file that is not there
    ' is refused), marked when its file is gone (viewing it says so), the legend shown, and the link deleted. The PS
    ' has a link already (Mono's DataGrid fails when an empty list gets the focus).
    <Fact>
    Public Sub DocumentImageLinksAreAddedEditedAndDeleted()
        Dim ps As Integer = NewPs("SVC-FILES-" & Tag)
        Dim images As String() = {Path.Combine(Path.GetTempPath(), "svc_" & Tag & "_1.png"), Path.Combine(Path.GetTempPath(), "svc_" & Tag & "_2.png")}
        For Each image As String In images
            Using b As New Drawing.Bitmap(4, 3)
                b.Save(image, Drawing.Imaging.ImageFormat.Png)
            End Using
        Next
        Dim earlier As String = Path.Combine(Path.GetTempPath(), "svc_" & Tag & "_0.pdf")
        File.WriteAllText(earlier, "%PDF-1.4")
        Query("EXECUTE U_GRAFIC_FILES_INSERT @TYPE_DOC = 'PS', @RESIDENT_ID = 1, @PS_ID = @p0, @PATH = @p1, @FILES_ID = 0, @RC = 0", ps, earlier)
        SetGlobal("strLastMDIForm", "FrmListPS")
        Click("MnuGraficFiles")
        ' The list is the active one, as its Activated makes it (not raised without a window manager under Xvfb).
        SetGlobal("strLastMDIForm", "FrmFiles")
        Dim grid As DataGrid = VELVATIX.FrmFiles.FGrid
        Dim column As Func(Of String, List(Of String)) =
            Function(name) CType(grid.DataSource, DataSet).Tables("U_FILES").Rows.Cast(Of DataRow)().Select(Function(r) r(name).ToString()).ToList()
        Assert.Equal({earlier}, column("PATH"))

        Dim preview As String = Nothing
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Find(Of TextBox)(f, "tbPath").Text = images(0)
                                                   preview = Find(Of Label)(f, "LbPreviewWidth").Text
                                                   Find(Of ComboBox)(f, "CmbNameDoc").Text = "Скан паспорта сделки"
                                                   Find(Of TextBox)(f, "tbD_DOC").Text = "15.05.2024"
                                                   Press(f, "BtnAdd")
                                                   f.Close()
                                               End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal("Ссылка на графический образ документа добавлена в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal("Width  4", preview)
        Assert.Equal({earlier, images(0)}, column("PATH"))

        Dim shown As String = Nothing
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   shown = Find(Of ComboBox)(f, "CmbNameDoc").Text
                                                   Find(Of TextBox)(f, "tbPath").Text = images(0) & ".gone"
                                                   Press(f, "BtnAdd")
                                                   Find(Of TextBox)(f, "tbPath").Text = images(1)
                                                   Press(f, "BtnAdd")
                                                   f.Close()
                                               End Sub), DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
            Assert.Equal("Указанный файл не найден.", answer.Texts(1))
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(2))
        End Using
        Assert.Equal("Скан паспорта сделки", shown)
        Assert.Equal({earlier, images(1)}, column("PATH"))

        File.Delete(images(1))
        Dim id As Integer = CInt(Run("VELVATIX.REFRESH", "GetCurFiles_ID"))
        VELVATIX.FrmFiles.Load_Grid(id, VELVATIX.FrmFiles.strMDIFormForFiles)
        Assert.Equal({"", "*"}, column("FILE_NOT_FOUND"))
        Using answer As New DialogAnswer(DialogResult.OK)
            VELVATIX.FrmMain.ButtonViewClick()
            Assert.StartsWith("Указанный файл не найден:", answer.Texts(0))
        End Using
        Using answer As New DialogAnswer(Later(Sub(f) f.Close()))
            Menu(VELVATIX.FrmMain.FFrmFiles, "MnuShowLeg").PerformClick()
            Assert.Single(answer.Texts)
        End Using

        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal({earlier}, column("PATH"))
        File.Delete(images(0))
        File.Delete(earlier)
        VELVATIX.FrmMain.FFrmFiles.Close()
    End Sub

    ' The document images opened from the menu with no document chosen (no PS yet) show their empty list
    ' (Mono's DataGrid, left unbound, failed as soon as the list was shown and its grid lost the focus).
    <Fact>
    Public Sub DocumentImagesWithNoDocumentChosenShowAnEmptyList()
        VELVATIX.FrmMain.FCmbPS.Items.Clear()
        SetGlobal("strLastMDIForm", "")
        Click("MnuGraficFiles")
        Assert.Equal("Паспорт сделки - не выбран", VELVATIX.FrmFiles.FGrid.CaptionText)
        Assert.Empty(CType(VELVATIX.FrmFiles.FGrid.DataSource, DataSet).Tables("U_FILES").Rows)
        VELVATIX.FrmMain.FFrmFiles.Close()
    End Sub

    ' A list goes to Excel (the stand-in saves its cells as tab-separated text). Nothing in the program calls
    ' VK.ExportToExcel, so it is called directly.
    <Fact>
    Public Sub ListIsExportedToExcel()
        Dim list As New DataSet
        list.Tables.Add(Query("EXECUTE U_BANKS_SELECT"))
        Dim file As String = Path.Combine(Path.GetTempPath(), "svc_banks_" & Tag & ".xls")
        Using answer As New DialogAnswer(DialogResult.OK)
            Run("VELVATIX.VK", "ExportToExcel", list, True, "", file, False)
            Assert.Equal("Экспорт данных успешно произведен.", answer.Texts(0))
        End Using
        Dim lines As String() = IO.File.ReadAllLines(file)
        Assert.Contains("REGNB", lines(0).Split(CChar(vbTab)))
        Assert.Contains(lines, Function(l) l.Split(CChar(vbTab)).Contains("1481/0000"))
        IO.File.Delete(file)
    End Sub

    ' The print settings of Сервис → Настройка (signatures, column 3.1, the PS form, the VBK footer and
    ' signers), colour support and clearing of input fields are changed in a second test process, which leaves the
    ' program (SaveAndExit ends the process); this process then reads them back as the next start does. The
    ' database and user are shown at the bottom while that setting is on.
    <Fact>
    Public Sub SettingsAreKeptAcrossARestart()
        Click("MnuTunerShowDB_Yes")
        Dim label As Label = Find(Of Label)(main, "LblShowDB")
        Assert.True(label.Visible)
        Assert.Equal("База данных  VK   (USER1)  ", label.Text)
        Click("MnuTunerShowDB_No")
        Assert.False(label.Visible)

        Dim setFile As String = Path.GetTempFileName()
        Dim ownFile As Object = GetGlobal("gCCFEASETFileName")
        Try
            Dim psi As New ProcessStartInfo("mono", """" & Environment.GetCommandLineArgs()(0) & """ """ &
                                            GetType(VelvatixServiceTests).Assembly.Location & """ -noshadow -method " &
                                            GetType(VelvatixServiceTests).FullName & ".SettingsChangedInAChildProcess") With {
                                            .UseShellExecute = False, .RedirectStandardOutput = True}
            psi.EnvironmentVariables(SettingsVariable) = setFile
            Using child As Process = Process.Start(psi)
                child.StandardOutput.ReadToEnd()
                Assert.True(child.WaitForExit(120000))
            End Using
            SetGlobal("gCCFEASETFileName", setFile)
            Assert.Equal(0, CInt(Run("Common", "ReadCCFEASET")))
            Assert.False(VELVATIX.FrmReportViewer.blnPrint_Podpis_PS)
            Assert.True(VELVATIX.FrmReportViewer.blnPrint_GR31PS_N_DOPSOGL)
            Assert.False(VELVATIX.FrmReportViewer.blnPrintPS_1713U)
            Assert.False(VELVATIX.FrmReportViewer.blnPrint_GR31VBK_N_DOPSOGL)
            Assert.True(VELVATIX.FrmReportViewer.blnPrint_N_PS)
            Assert.False(VELVATIX.FrmReportViewer.blnPrint_N_Page)
            Assert.True(VELVATIX.FrmReportViewer.blnPrint_Podpis_VBK And VELVATIX.FrmReportViewer.blnConfirm_Podpis_VBK)
            Assert.Equal("Смирнова Анна Петровна", VELVATIX.FrmPodpisVBK.sFIOVBK)
            Assert.Equal("Главный бухгалтер", VELVATIX.FrmPodpisVBK.sDOLVBK)
            Assert.False(VELVATIX.FrmListPS.Priz_Color)
            Assert.False(VELVATIX.FrmFiles.Priz_Color)
            Assert.True(VELVATIX.FrmBankD.Priz_Clear_Fields)
            Assert.True(VELVATIX.FrmSPR_CONFIRMD_138I.Priz_Clear_Fields)
        Finally
            SetGlobal("gCCFEASETFileName", ownFile)
            File.Delete(setFile)
        End Try
    End Sub

    ' The second process of SettingsAreKeptAcrossARestart (does nothing in the suite's own run).
    <Fact>
    Public Sub SettingsChangedInAChildProcess()
        If String.IsNullOrEmpty(Environment.GetEnvironmentVariable(SettingsVariable)) Then Return
        For Each item As String In {"MnuPrintSignPSNo", "MnuPrintGr31PS_N_DOPSOGL", "MnuPrintPS117", "MnuPrintGr31VBK_N_KONTR",
                                    "MnuPrintSignVBKConfirm", "MnuColorTunningOff"}
            Click(item)
        Next
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Find(Of CheckBox)(f, "chkN_Page").Checked = False
                                                   Press(f, "btnSave")
                                                   f.Close()
                                               End Sub))
            Click("MnuPrintKolontitul")
        End Using
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Find(Of TextBox)(f, "tbFIOVBK").Text = "Смирнова Анна Петровна"
                                                   Find(Of TextBox)(f, "tbDOLVBK").Text = "Главный бухгалтер"
                                                   Press(f, "BtnOK")
                                               End Sub))
            Run("VELVATIX.VK", "ConfirmPodpisVBK")
        End Using
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Find(Of CheckBox)(f, "ChckBoxBanks").Checked = True
                                                   Find(Of CheckBox)(f, "ChckBoxSPR_PD").Checked = True
                                                   Press(f, "BtnSaveAndExit")
                                               End Sub))
            Click("MnuClearTuning")
        End Using
        Using answer As New DialogAnswer(DialogResult.OK)
            Click("MnuExit")
        End Using
    End Sub
End Class
