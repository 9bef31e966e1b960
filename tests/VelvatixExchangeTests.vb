Imports System.IO

''' <summary>
''' VELVATIX's exchange with the bank: the unload of PS projects and certificates into the .oub file
''' (FrmUnload), its journal (FrmUnload_Jour), the statistics (FrmStat), and the loads of bank files in the CB
''' format before 138-I (FrmLoadFormatCB, "Приём информации из Банка") and after it (FrmLoadFormatCB_138I), each
''' opened from FrmMain's menu against db/59_exchange.sql. The user is USER1; the tests begin behind the licence
''' check: FrmMain's participant combos get participant 1 the way Load_CmbResidents fills them after a passed check. The work folders of [PATHWORKDIR] are the run's own.
''' The loads use the files of tests/data (bank 3333/0003, participant 2); the program rewrites a file it loads, so
''' each test loads a copy. Opening a protocol starts notepad.exe, which this machine lacks: the program says so.
''' </summary>
Public Class VelvatixExchangeTests
    ''' <summary>
    ''' This field is shared across instances. xUnit makes one instance per test, and the
    ''' constructor's guard builds the work folder, the logon and the main window only for the
    ''' first. Every test in the class therefore uses the same FrmMain and the same folders.
    ''' </summary>
    Private Shared main As VELVATIX.FrmMain
    ''' <summary>
    ''' A fresh temp folder per run, named from a new GUID, so files from other runs never mix in.
    ''' Within a run, files from every test accumulate in it.
    ''' </summary>
    Private Shared work As String
    Private Const Ivanov As String = "Индивидуальный предприниматель Иванов Иван Иванович"
    ''' <summary>
    ''' Start of the box text shown when a protocol cannot be opened; the file path follows it.
    ''' </summary>
    Private Const NoNotepad As String = "Ошибка при открытии файла: "

    Public Sub New()
        If main Is Nothing Then
            work = Path.Combine(Path.GetTempPath(), "velvatix_exch_" & Guid.NewGuid().ToString("N"))
            ' banks receives the .oub files, prot the protocols and temp the program's temporary
            ' files. in holds the per-test copies made by Folder.
            For Each d As String In {"banks", "prot", "temp", "in"}
                Directory.CreateDirectory(Path.Combine(work, d))
            Next
            Dim setFile As String = Path.Combine(work, "SELNEZO.SET")
            ' The settings file points PathProtokol, PathToBanks and PathTemp at those folders and
            ' is handed to Logon.
            File.WriteAllText(setFile, "[PATHWORKDIR]" & vbCrLf & "PathProtokol=" & Path.Combine(work, "prot") & vbCrLf &
                              "PathToBanks=" & Path.Combine(work, "banks") & vbCrLf & "PathTemp=" & Path.Combine(work, "temp") & vbCrLf)
            Logon("USER1", "user1", setFile)
            ' FrmMain is made, not shown: its menu items start the forms, and its Load (the licence check) does not run.
            main = New VELVATIX.FrmMain
            ' The bank of the files in tests/data.
            If CInt(Query("EXECUTE U_BANKS_SEARCH @REGNB = '3333/0003', @NAMEB = '', @BANK_ID = 0, @RC = 0").Rows(0)("RC")) = 10 Then
                Query("EXECUTE U_BANKS_INSERT @REGNB = '3333/0003', @NAMEB = 'ПАО ""Тестовый банк""', @NAMEB_S = 'Тестовый банк', @RC = 0")
            End If
        End If
        ' Reset on every test, after the one-time setup, so each test starts with the USER role
        ' whatever an earlier test left.
        SetGlobal("gUserRole", "USER")
        ChooseParticipant("Общество с ограниченной ответственностью ""Первый экспортёр""")
    End Sub

    ''' <summary>
    ''' FindStringExact is a case-insensitive exact match on the items' text and returns -1 when
    ''' nothing matches. -1 clears the selection, and the assertion then fails with the missing text
    ''' as its message.
    ''' </summary>
    Private Shared Sub Pick(form As Control, combo As String, text As String)
        Dim c As ComboBox = Find(Of ComboBox)(form, combo)
        c.SelectedIndex = c.FindStringExact(text)
        Assert.True(c.SelectedIndex >= 0, text)
    End Sub

    Private Shared Sub Click(form As Control, button As String)
        Find(Of Button)(form, button).PerformClick()
    End Sub

    ' A user's steps on the dialog a menu opens, run from the dialog's own message loop (so that the boxes they
    ' open are answered in turn by the answers that follow), then the dialog is closed.
    Private Shared Function Steps(act As Action(Of Form)) As Action(Of Form)
        ' BeginInvoke posts the steps to the dialog's message queue, so they run once its modal
        ' loop is pumping rather than before the dialog is up. Message boxes opened by the steps
        ' block inside them and are answered by the results that follow. Close then ends the modal
        ' loop, letting the menu's PerformClick return.
        Return Sub(f As Form) f.BeginInvoke(New MethodInvoker(Sub()
                                                                  act(f)
                                                                  f.Close()
                                                              End Sub))
    End Function

    ' A bank of this run and a PS project of participant 1 there with a two-line PD certificate ready for the bank.
    Private Shared Function NewBankWithDocuments(ByRef regnb As String, ByRef nPs As String) As Integer
        Dim t As DataTable
        Dim rnd As New Random()
        ' REGNB is a random number from 4000 to 9998 (Random.Next excludes its upper bound)
        ' followed by /0001, for example 5123/0001. The loop draws another number for as long as
        ' the insert returns RC 30.
        Do
            regnb = rnd.Next(4000, 9999).ToString & "/0001"
            t = Query("EXECUTE U_BANKS_INSERT @REGNB = @p0, @NAMEB = @p1, @RC = 0", regnb, "Банк обмена " & regnb)
        Loop While CInt(t.Rows(0)("RC")) = 30
        ' The new bank's id comes from the same result row as RC.
        Dim bank As Integer = CInt(t.Rows(0)("BANK_ID"))
        ' For 5123/0001 the PS number is 24030001/5123/0001/1/1. The tests later look this number
        ' up in PS, in the .oub and in the protocol.
        nPs = "24030001/" & regnb & "/1/1"
        ' The next free PS_ID of participant 1, or 1 when it has no PS, because IFNULL turns the
        ' empty MAX into 0.
        Dim psId As Integer = CInt(Query("SELECT IFNULL(MAX(PS_ID), 0) + 1 AS N FROM PS WHERE RESIDENT_ID = 1").Rows(0)("N"))
        ' The PS row carries PRIZ_PROJECT '*', and its SUMK of 5000 equals the two certificate
        ' lines below (3000 + 2000).
        Query("INSERT INTO PS (RESIDENT_ID, PS_ID, BANK_ID, PARTNER_ID, N_PS, D_PS, N_KONTR, D_KONTR, KVALK, SUMK, PRIZ_138, PRIZ_PROJECT) " &
              "VALUES (1, @p0, @p1, 2, @p2, '2024-03-01', 'K-EX', '2024-02-20', '840', 5000, '1', '*')", psId, bank, nPs)
        ' One certificate (SPR_ID 1) with two lines (NPP 1 and 2), both flagged ready for the
        ' bank. The unload test sees them as 2 in TxtCount_SPR_CONFIRM, and as SPR_CONFIRM_COUNT 1
        ' with SPR_CONFIRM_COUNT_NPP 2 in the journal.
        Query("INSERT INTO SPR_CONFIRM (RESIDENT_ID, PS_ID, SPR_ID, NPP, BANK_ID, KODD, D_DOC, VALK, SUMK, D_PRED, FLAG_READY_TO_BANK) " &
              "VALUES (1, @p0, 1, 1, @p1, '01_3', '2024-03-05', '840', 3000, '2024-03-10', '*'), " &
              "(1, @p0, 1, 2, @p1, '01_3', '2024-03-06', '840', 2000, '2024-03-10', '*')", psId, bank)
        Return bank
    End Function

    Private Shared Function BankName(bank As Integer) As String
        ' The name is what cmbBanks lists, so Pick can select the bank by it.
        Return CStr(Query("EXECUTE U_BANKS_SELECT_BY_ID @BANK_ID = @p0", bank).Rows(0)("NAMEB"))
    End Function

    ' A file of tests/data copied into a folder of its own, under the name given.
    Private Shared Function Folder(ParamArray files() As String) As String
        ' Arguments come in pairs: the name in tests/data, then the name of the copy, so one file
        ' can be loaded under another name. An empty call gives an empty folder, and an odd count
        ' fails with IndexOutOfRangeException on the last index. Each call makes a new GUID-named
        ' folder under in, so loads never see each other's files.
        Dim dir As String = Path.Combine(work, "in", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        ' tests/data is looked for one level above the application's base directory.
        Dim data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "tests", "data")
        For i As Integer = 0 To files.Length - 1 Step 2
            File.Copy(Path.Combine(data, files(i)), Path.Combine(dir, files(i + 1)))
        Next
        Return dir
    End Function

    Private Shared Function LatestProtocol(pattern As String) As String
        ' The newest matching file by last write time is taken, since prot keeps the protocols of
        ' every earlier test in the run. Last throws when no protocol matches the pattern.
        Dim f As FileInfo = New DirectoryInfo(Path.Combine(work, "prot")).GetFiles(pattern).OrderBy(Function(x) x.LastWriteTimeUtc).Last()
        ' The file is read with Encoding.Default, so the Cyrillic assertions hold only if the
        ' protocol is written in that same encoding.
        Return File.ReadAllText(f.FullName, Text.Encoding.Default)
    End Function

    ' Loads the files of a folder for participant 2 through a loader's form: the folder is chosen in the folder
    ' dialog, every file ticked, the two warnings confirmed. Returns the texts of the dialogs.
    Private Shared Function Load(menuName As String, dir As String) As List(Of String)
        ' Five OK answers go to the boxes raised during the load. In the returned list, entry 0 is
        ' the loader's own title. The tests read entry 2 (the warning, or the no-files message)
        ' and entry 4 (the completion message).
        Using answer As New DialogAnswer(Steps(Sub(f)
                                                   Pick(f, "cmbResidents", Ivanov)
                                                   Find(Of TextBox)(f, "tbPath").Text = dir
                                                   Click(f, "BtnFolderBrowser")
                                                   Click(f, "btnSelectAll")
                                                   Click(f, "btnLoad")
                                               End Sub), DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.OK)
            Menu(main, menuName).PerformClick()
            Return answer.Texts
        End Using
    End Function

    ' ----------------------------------------------------------------------------------------------- unload
    <Fact>
    Public Sub UnloadWritesTheFileItsSchemaTheProtocolAndTheJournalRow()
        Dim regnb As String = Nothing, nPs As String = Nothing
        Dim bank As Integer = NewBankWithDocuments(regnb, nPs)
        ' Values read inside the dialog are carried out through these locals, because the steps
        ' run in the dialog's message loop and the assertions come after it has closed.
        Dim counts As String = Nothing, xmlName As String = Nothing, closed As Boolean
        Using answer As New DialogAnswer(Steps(Sub(f)
                                                   Pick(f, "cmbResidents", "Общество с ограниченной ответственностью ""Первый экспортёр""")
                                                   Pick(f, "cmbBanks", BankName(bank))
                                                   Click(f, "BtnMakeDS")
                                                   ' After BtnMakeDS the two counters show 1 PS project
                                                   ' and 2 certificate lines, checked below as "1|2".
                                                   counts = Find(Of TextBox)(f, "TxtCount_PS").Text & "|" & Find(Of TextBox)(f, "TxtCount_SPR_CONFIRM").Text
                                                   ' The preview of what goes out: the PS project in the report viewer.
                                                   Click(f, "btnShowPS")
                                                   ' BtnPreviewDoc opens the report viewer on the PS
                                                   ' list just shown. Its listing is read through
                                                   ' FrmReportViewer.Viewer after the dialog closes and
                                                   ' must carry the new PS's id.
                                                   Click(f, "BtnPreviewDoc")
                                                   ' All three boxes are ticked before the unload. The
                                                   ' journal row's trailing '*' and the stamped
                                                   ' D_PRED_BANK are checked below.
                                                   Find(Of CheckBox)(f, "ChkPS").Checked = True
                                                   Find(Of CheckBox)(f, "ChkSPR_CONFIRM").Checked = True
                                                   Find(Of CheckBox)(f, "ChkFlagSPR_CONFIRM").Checked = True
                                                   Click(f, "btnUnload")
                                                   ' After the unload, tbPathXmlFile holds the folder
                                                   ' the file went to, which is the PathToBanks folder
                                                   ' from the settings file.
                                                   xmlName = Find(Of TextBox)(f, "tbPathXmlFile").Text
                                                   Click(f, "btnClose")
                                                   ' closed records whether btnClose left the form
                                                   ' invisible.
                                                   closed = Not f.Visible
                                               End Sub), DialogResult.OK, DialogResult.OK, DialogResult.OK)
            Menu(main, "MnuOb_Unload").PerformClick()
            ' The texts come in order: 0 is the dialog's title, 1 the option box, 2 the completion
            ' message, and 3 the failed attempt to open the protocol.
            Assert.Equal("Передача информации в Банк", answer.Texts(0))
            Assert.StartsWith("Выбрана опция", answer.Texts(1))
            Assert.StartsWith("Формирование файлов для передачи в Банк завершено.", answer.Texts(2))
            Assert.StartsWith(NoNotepad, answer.Texts(3))
        End Using
        Assert.Equal("1|2", counts)
        Assert.True(closed)
        Assert.Equal(Path.Combine(work, "banks"), xmlName)
        Dim psId As Object = Query("SELECT PS_ID FROM PS WHERE RESIDENT_ID = 1 AND N_PS = @p0", nPs).Rows(0)(0)
        Assert.Contains("@PS_ID = " & psId.ToString, VELVATIX.FrmReportViewer.Viewer.Text)

        ' The file name is the fixed prefix, then REGNB without its slash, then a 14-digit stamp;
        ' for 5123/0001 the glob is 5036000001_51230001_*.oub. Single fails when the folder holds
        ' none or several such files.
        Dim oub As FileInfo = New DirectoryInfo(Path.Combine(work, "banks")).GetFiles("5036000001_" & regnb.Replace("/", "") & "_*.oub").Single()
        Assert.Matches("^5036000001_\d{8}_\d{14}\.oub$", oub.Name)
        ' The schema is written beside the file with .s appended. Reading it first gives the
        ' DataSet its 12 tables before ReadXml fills them, so a table with no rows still counts.
        Assert.True(File.Exists(oub.FullName & ".s"))
        Dim ds As New DataSet
        ds.ReadXmlSchema(oub.FullName & ".s")
        ds.ReadXml(oub.FullName)
        Assert.Equal(nPs, ds.Tables("U_PS").Rows(0)("N_PS"))
        Assert.Equal(2, ds.Tables("U_SPR_CONFIRM").Rows.Count)
        Assert.Equal(12, ds.Tables.Count)
        Dim protocol As String = LatestProtocol("*_Unload_xml_ASVKB.txt")
        Assert.Contains("Проект ПС №: '" & nPs & "'", protocol)
        Assert.Contains("(ПД в справке - 2 )", protocol)

        ' The journal row counts 1 PS, 1 certificate (SPR_ID 1) and 2 certificate lines, with '*'
        ' in FLAG_D_PRED_BANK_SPR_CONFIRM. Its file name matches the .oub found above.
        Dim journal As DataRow = Query("EXECUTE U_JOURNAL_UNLOAD_SELECT @USER_ID = 'USER1', @RESIDENT_ID = 1, @BANK_ID = @p0", bank).Rows(0)
        Assert.Equal(oub.Name, journal("FILE_UNLOAD"))
        Assert.Equal("1|1|2|*", journal("PS_COUNT").ToString & "|" & journal("SPR_CONFIRM_COUNT").ToString & "|" &
                     journal("SPR_CONFIRM_COUNT_NPP").ToString & "|" & journal("FLAG_D_PRED_BANK_SPR_CONFIRM").ToString)
        ' What went is stamped: nothing is left to send, the certificate has its date of presentation.
        Dim pd As DataRow = Query("SELECT MIN(D_PRED_BANK) AS D, MIN(FILE_UNLOAD) AS F FROM SPR_CONFIRM WHERE BANK_ID = @p0", bank).Rows(0)
        Assert.Equal(Date.Today, CDate(pd("D")))
        Assert.Equal(oub.Name, pd("F"))
        ' Called with @FLAG_PS = 1 and no file name, U_EXPORT_TO_ASVKB lists what is still to send
        ' for this bank, and here it returns nothing after the unload.
        Assert.Equal(0, Query("EXECUTE U_EXPORT_TO_ASVKB @BANK_ID = @p0, @RESIDENT_ID = 1, @FLAG_PS = 1", bank).Rows.Count)
    End Sub

    <Fact>
    Public Sub PreviewIsOffForAnEmptyListShownAfterAFilledOne()
        Dim regnb As String = Nothing, nPs As String = Nothing
        Dim bank As Integer = NewBankWithDocuments(regnb, nPs)
        Dim enabled As New List(Of Boolean)
        Using answer As New DialogAnswer(Steps(Sub(f)
                                                   Pick(f, "cmbResidents", "Общество с ограниченной ответственностью ""Первый экспортёр""")
                                                   Pick(f, "cmbBanks", BankName(bank))
                                                   Click(f, "BtnMakeDS")
                                                   ' One PS project, no certificate of currency operations; two PD, no RUB certificate.
                                                   For Each list As String In {"btnShowPS", "btnShowSPR_VAL_OPR", "btnShowSPR_CONFIRM", "btnShowSPR_RUB"}
                                                       Click(f, list)
                                                       enabled.Add(Find(Of Button)(f, "BtnPreviewDoc").Enabled)
                                                   Next
                                               End Sub))
            Menu(main, "MnuOb_Unload").PerformClick()
        End Using
        Assert.Equal({True, False, True, False}, enabled.ToArray())
    End Sub

    <Fact>
    Public Sub JournalIsFilteredItsEntryPreparedForResendingAndDeleted()
        Dim regnb As String = Nothing, nPs As String = Nothing
        Dim bank As Integer = NewBankWithDocuments(regnb, nPs)
        ' The name follows the unload's pattern, and its 14-digit stamp agrees with @D_UNLOAD
        ' below.
        Dim name As String = "5036000001_" & regnb.Replace("/", "") & "_20240401120000.oub"
        ' Called with @FILE_UNLOAD and @D_UNLOAD, the procedure records this bank's documents
        ' against that file. The journal row added next points at the file and at the protocol
        ' j.txt.
        Query("EXECUTE U_EXPORT_TO_ASVKB @BANK_ID = @p0, @RESIDENT_ID = 1, @FILE_UNLOAD = @p1, @D_UNLOAD = '20240401 12:00', " &
              "@FLAG_PS = 1, @FLAG_SPR_CONFIRM = 1", bank, name)
        ' j.txt is created in prot so that btnProtocol finds the protocol the journal row names;
        ' the box text then carries its full path.
        File.WriteAllText(Path.Combine(work, "prot", "j.txt"), "protocol")
        Query("EXECUTE U_JOURNAL_UNLOAD_INSERT @RESIDENT_ID = 1, @BANK_ID = @p0, @FILE_UNLOAD = @p1, @FILE_UNLOAD_PATH = @p2, " &
              "@D_UNLOAD = '20240401 12:00', @USER_ID = 'USER1', @PROTOCOL_FILE_NAME = 'j.txt', @PROTOCOL_PATH = @p3, @RC = 0",
              bank, name, Path.Combine(work, "banks"), Path.Combine(work, "prot"))
        Dim listed As New List(Of Integer)
        Using answer As New DialogAnswer(Steps(Sub(f)
                                                   Dim grid As DataGrid = Find(Of DataGrid)(f, "GridUnload_Jour")
                                                   Pick(f, "cmbBanks", BankName(bank))
                                                   ' A range covering only the unload's day lists the
                                                   ' row (count 1). Starting the next day with an open
                                                   ' end lists nothing (count 0).
                                                   Find(Of TextBox)(f, "tbD_UNLOAD_C").Text = "01.04.2024"
                                                   Find(Of TextBox)(f, "tbD_UNLOAD_PO").Text = "01.04.2024"
                                                   Click(f, "BtnFilter")
                                                   listed.Add(CType(grid.DataSource, DataSet).Tables(0).Rows.Count)
                                                   Find(Of TextBox)(f, "tbD_UNLOAD_C").Text = "02.04.2024"
                                                   Find(Of TextBox)(f, "tbD_UNLOAD_PO").Text = ""
                                                   Click(f, "BtnFilter")
                                                   listed.Add(CType(grid.DataSource, DataSet).Tables(0).Rows.Count)
                                                   ' BtnClear resets the filter, so the bank is picked
                                                   ' again and the list refiltered before the actions
                                                   ' on the row.
                                                   Click(f, "BtnClear")
                                                   Pick(f, "cmbBanks", BankName(bank))
                                                   Click(f, "BtnFilter")
                                                   Click(f, "btnProtocol")
                                                   ' The first btnRepeat asks for confirmation and
                                                   ' prepares the entry for re-sending (texts 2 and 3).
                                                   ' The second finds nothing more to prepare (text 5);
                                                   ' text 4 is left unchecked.
                                                   Click(f, "btnRepeat")
                                                   Click(f, "btnRepeat")
                                                   ' Delete asks for confirmation (text 6) and reports
                                                   ' the change (text 7). The grid is then empty, which
                                                   ' gives the third count.
                                                   Click(f, "btnDelete")
                                                   listed.Add(CType(grid.DataSource, DataSet).Tables(0).Rows.Count)
                                               End Sub), DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.OK,
                                               DialogResult.OK, DialogResult.OK, DialogResult.OK)
            Menu(main, "MnuOb_JournalUnload").PerformClick()
            ' Only the part of the box text before the first carriage return is compared.
            Assert.Equal(New String() {"Журнал передачи информации в Банк", NoNotepad & Path.Combine(work, "prot") & "\j.txt"},
                         {answer.Texts(0), answer.Texts(1).Split(ChrW(13))(0)})
            Assert.StartsWith("При подготовке информации для повторной передачи в Банк", answer.Texts(2))
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(3))
            Assert.StartsWith("Не найдено документов для подготовки к повторной передачи в Банк.", answer.Texts(5))
            Assert.StartsWith("Вы действительно хотите удалить текущую запись", answer.Texts(6))
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(7))
        End Using
        Assert.Equal({1, 0, 0}, listed.ToArray())
        ' Prepared for re-sending: the PS is a project again, the certificate ready, nothing stamped.
        Assert.Equal(1, Query("EXECUTE U_EXPORT_TO_ASVKB @BANK_ID = @p0, @RESIDENT_ID = 1, @FLAG_PS = 1", bank).Rows.Count)
        Assert.Equal(0, Query("EXECUTE U_JOURNAL_UNLOAD_SELECT @USER_ID = 'USER1', @BANK_ID = @p0", bank).Rows.Count)
    End Sub

    ' A user linked to no participant: the journal opens with its lists empty, its grid is its own and paints. .NET's
    ' DataGrid raises Paint after each painting of itself, Mono's never: the form's Paint handler is called as it would be.
    <Fact>
    Public Sub JournalOfAUserWithoutParticipantsPaintsItsGrid()
        ' The user name is saved here and restored in Finally, so a failure inside the dialog
        ' still leaves the shared global as it was for later tests.
        Dim user As Object = GetGlobal("gAppUserName")
        Dim own As Boolean, painted As Exception = Nothing
        Try
            SetGlobal("gAppUserName", "NOBODY")
            Using answer As New DialogAnswer(Steps(Sub(f)
                                                       Dim grid As DataGrid = Find(Of DataGrid)(f, "GridUnload_Jour")
                                                       ' own checks that the shared FGrid field refers to
                                                       ' this dialog's grid.
                                                       own = VELVATIX.FrmUnload_Jour.FGrid Is grid
                                                       Using g As Drawing.Graphics = grid.CreateGraphics()
                                                           Try
                                                               ' The handler is private, so it is found by
                                                               ' reflection and invoked with a PaintEventArgs over
                                                               ' the grid's own Graphics and client area. Invoke
                                                               ' wraps any exception in TargetInvocationException;
                                                               ' unwrapping it puts the handler's real exception
                                                               ' into painted.
                                                               f.GetType().GetMethod("GridUnload_Jour_Paint", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                                                   Invoke(f, {grid, New PaintEventArgs(g, grid.ClientRectangle)})
                                                           Catch ex As Reflection.TargetInvocationException
                                                               painted = ex.InnerException
                                                           End Try
                                                       End Using
                                                   End Sub))
                Menu(main, "MnuOb_JournalUnload").PerformClick()
            End Using
        Finally
            SetGlobal("gAppUserName", user)
        End Try
        Assert.Null(painted)
        Assert.True(own)
    End Sub

    ' ----------------------------------------------------------------------------------------------- statistics
    <Fact>
    Public Sub StatisticsNeedABankThenShowBothReports()
        ' Only one OK answer is given: the first Печать has no bank chosen and is refused (text 1,
        ' after the dialog's title), and the second one prints.
        Dim shown As New List(Of String)
        Using answer As New DialogAnswer(Steps(Sub(f)
                                                   Pick(f, "cmbResidents", Ivanov)
                                                   ' Both report boxes are ticked, so the second print
                                                   ' opens two viewers, the general one and the one by
                                                   ' PS, both titled after the dialog's caption.
                                                   Find(Of CheckBox)(f, "ChkStat_All").Checked = True
                                                   Find(Of CheckBox)(f, "ChkStat_PS").Checked = True
                                                   Click(f, "btnPrint")
                                                   Pick(f, "cmbBanks", "Банк ВТБ (публичное акционерное общество)")
                                                   Find(Of RadioButton)(f, "RadioBtnStatPS_Diff").Checked = True
                                                   Click(f, "btnPrint")
                                                   ' Every open viewer whose title starts with the
                                                   ' dialog's caption is gathered, including any left
                                                   ' by earlier tests, so only the last two are
                                                   ' compared.
                                                   shown.AddRange(Application.OpenForms.Cast(Of Form)().Where(Function(w) TypeOf w Is VELVATIX.FrmReportViewer AndAlso w.Text.StartsWith(f.Text)).Select(Function(w) w.Text))
                                               End Sub), DialogResult.OK)
            Menu(main, "MnuOb_Stat").PerformClick()
            Assert.Equal("Выберите Уполномоченный Банк.", answer.Texts(1))
        End Using
        Assert.Equal({"Сводная статистика: АСВКБ - ВК УВЭД (общая)", "Сводная статистика: АСВКБ - ВК УВЭД (по ПС)"}, shown.Skip(shown.Count - 2).ToArray())
        ' Viewer must hold the last report opened, STAT_PS. Its parameters show participant 2, the
        ' chosen bank as id 2, and the difference option as @FLAG_DIFF = 1.
        Dim listing As String = VELVATIX.FrmReportViewer.Viewer.Text
        Assert.StartsWith("Report: STAT_PS.rpt", listing)
        Assert.Contains("@RESIDENT_ID = 2", listing)
        Assert.Contains("@BANK_ID = 2", listing)
        Assert.Contains("@FLAG_DIFF = 1", listing)
    End Sub

    ' ----------------------------------------------------------------------------------------------- loads
    <Fact>
    Public Sub PsFileFromTheBankIsLoadedBefore138I()
        ' The file is copied under its own name. Entry 2 of the texts is the warning and entry 4
        ' the completion of the load.
        Dim texts As List(Of String) = Load("MnuOb_Load", Folder("PS333300031EI111106350001.xml", "PS333300031EI111106350001.xml"))
        Assert.StartsWith("Внимание!", texts(2))
        Assert.Equal("Загрузка информации из XML-файлов завершена.", texts(4))
        Dim protocol As String = LatestProtocol("*_Load_PS_xml_CB_RF.txt")
        Assert.Contains("Обработка файла PS333300031EI111106350001.xml", protocol)
        Assert.Contains("без ошибок - " & vbTab & vbTab & "1", protocol)
        ' The PS is found by the number the file carries and joined to BANKS so that its bank can
        ' be checked by REGNB.
        Dim ps As DataRow = Query("SELECT s.PS_ID, s.D_PS, s.N_KONTR, s.KVALK, s.SUMK, s.PRIZ_138, b.REGNB FROM PS s JOIN BANKS b ON b.BANK_ID = s.BANK_ID " &
                                  "WHERE s.RESIDENT_ID = 2 AND s.N_PS = '11010001/3333/0003/1/1'").Rows(0)
        ' SUMK is formatted with the invariant culture so the decimal point does not depend on the
        ' machine. PRIZ_138 is 0 after this load, while the VBK loads below give 1.
        Assert.Equal("15.01.2011|K-2011/17|978|125000.00|0|3333/0003",
                     CDate(ps("D_PS")).ToString("dd.MM.yyyy") & "|" & ps("N_KONTR").ToString & "|" & ps("KVALK").ToString & "|" &
                     CDec(ps("SUMK")).ToString("0.00", Globalization.CultureInfo.InvariantCulture) & "|" & ps("PRIZ_138").ToString & "|" & ps("REGNB").ToString)
        ' The same file also yields a RAZRESH row for this PS.
        Assert.Equal("R-5", Query("SELECT N_RAZR FROM RAZRESH WHERE RESIDENT_ID = 2 AND PS_ID = @p0", ps("PS_ID")).Rows(0)(0))
    End Sub

    <Fact>
    Public Sub BankControlSheetAfter138IReplacesWhatTheLoadedFileGaveBefore()
        Const name As String = "VBK24020001_3333_0003_1_1_3333_0003.xml"
        ' The same file is loaded twice, each time from a fresh copy, and the second load runs in
        ' update mode according to the protocol. Afterwards the PS has exactly one payment and one
        ' supporting document, so the second load replaced the first load's rows instead of adding
        ' to them.
        For i As Integer = 1 To 2
            Dim texts As List(Of String) = Load("MnuZagrFormatCB", Folder(name, name))
            Assert.Equal("Загрузка информации из XML-файлов ВБК завершена.", texts(4))
        Next
        Dim protocol As String = LatestProtocol("*_Load_VBK_xml_CB_RF.txt")
        Assert.Contains("(режим загрузки - обновление)", protocol)
        Assert.Contains("без ошибок - " & vbTab & vbTab & "1", protocol)
        Dim psId As Object = Query("SELECT PS_ID FROM PS WHERE RESIDENT_ID = 2 AND N_PS = '24020001/3333/0003/1/1'").Rows(0)(0)
        Dim opl As DataTable = Query("SELECT KODOP, SUMK, PRIZ_138 FROM OPLATA WHERE RESIDENT_ID = 2 AND PS_ID = @p0", psId)
        Assert.Equal(1, opl.Rows.Count)
        Assert.Equal("10100|1", opl.Rows(0)("KODOP").ToString & "|" & opl.Rows(0)("PRIZ_138").ToString)
        Dim pd As DataTable = Query("SELECT KODD, N_GTD, PRIZ_138 FROM SPR_CONFIRM WHERE RESIDENT_ID = 2 AND PS_ID = @p0", psId)
        Assert.Equal(1, pd.Rows.Count)
        Assert.Equal("01_3|10702010/050224/0001234|1", pd.Rows(0)("KODD").ToString & "|" & pd.Rows(0)("N_GTD").ToString & "|" & pd.Rows(0)("PRIZ_138").ToString)
    End Sub

    <Fact>
    Public Sub TheOnlyTransferOfThePsInABankControlSheetAfter138IIsStored()
        Const name As String = "VBK24020001_3333_0003_1_1_3333_0003.xml"
        Dim dir As String = Folder(name, name)
        Dim xml As String = Path.Combine(dir, name)
        ' Three elements inserted before <D201> add a transfer of the PS to the file. After
        ' loading, PS_PEREVOD holds exactly one row for it: NPP 1, with the REGNB and date given
        ' in D111 and D112.
        File.WriteAllText(xml, File.ReadAllText(xml).Replace("<D201>1</D201>", "<D110>1</D110>" & vbLf & "<D111>3333/0003</D111>" & vbLf &
                                                                                "<D112>01.02.2024</D112>" & vbLf & "<D201>1</D201>"))
        Load("MnuZagrFormatCB", dir)
        Dim psId As Object = Query("SELECT PS_ID FROM PS WHERE RESIDENT_ID = 2 AND N_PS = '24020001/3333/0003/1/1'").Rows(0)(0)
        Dim perevod As DataTable = Query("SELECT NPP, REGNB, D_OFORM_PEREVOD FROM PS_PEREVOD WHERE RESIDENT_ID = 2 AND PS_ID = @p0", psId)
        Assert.Equal(1, perevod.Rows.Count)
        Assert.Equal("1|3333/0003|01.02.2024", perevod.Rows(0)("NPP").ToString & "|" & perevod.Rows(0)("REGNB").ToString & "|" &
                     CDate(perevod.Rows(0)("D_OFORM_PEREVOD")).ToString("dd.MM.yyyy"))
    End Sub

    <Fact>
    Public Sub PaymentWhosePartnerCountryIsUnknownIsAnsweredWithTheLoadersMessage()
        Const name As String = "VBK24020001_3333_0003_1_1_3333_0003.xml"
        ' The unchanged file is loaded first. A second copy then has its D103 value replaced by
        ' 999, a code absent from the reference table, and the loader's message about it ends up
        ' in the protocol.
        Load("MnuZagrFormatCB", Folder(name, name))
        Dim dir As String = Folder(name, name)
        Dim xml As String = Path.Combine(dir, name)
        File.WriteAllText(xml, File.ReadAllText(xml).Replace("<D103>276</D103>", "<D103>999</D103>"))
        Load("MnuZagrFormatCB", dir)
        Dim protocol As String = LatestProtocol("*_Load_VBK_xml_CB_RF.txt")
        Assert.Contains("Загрузка Платежа: код страны Иностранного контрагента отсутствует в справочнике: 999", protocol)
    End Sub

    <Fact>
    Public Sub EmptyFolderHasNothingToLoad()
        ' Called with no arguments, Folder makes an empty folder, and entry 2 of the texts is the
        ' refusal.
        Dim texts As List(Of String) = Load("MnuOb_Load", Folder())
        Assert.Equal("Не выбраны XML-файлы для загрузки.", texts(2))
    End Sub

    <Fact>
    Public Sub FileWhoseNameDoesNotParseIsReportedInTheProtocol()
        ' The same content is saved under a name with X in place of a digit. The protocol reports
        ' that the PS type cannot be read from the name and counts the file among those with
        ' errors.
        Load("MnuOb_Load", Folder("PS333300031EI111106350001.xml", "PS33330003XEI111106350001.xml"))
        Dim protocol As String = LatestProtocol("*_Load_PS_xml_CB_RF.txt")
        Assert.Contains("Обработка файла PS33330003XEI111106350001.xml", protocol)
        Assert.Contains(vbTab & "Ошибка! Невозможно определить тип ПС из имени XML-файла ПС.", protocol)
        Assert.Contains("с ошибками - " & vbTab & vbTab & "1", protocol)
    End Sub

    <Fact>
    Public Sub PsFileWhoseNameIsTooShortIsReportedAndTheLoadGoesOn()
        ' A name of only a few characters is reported as a bad format, and the load is not broken
        ' off: the protocol has no interruption line and counts one file with errors.
        Load("MnuOb_Load", Folder("PS333300031EI111106350001.xml", "PS1.xml"))
        Dim protocol As String = LatestProtocol("*_Load_PS_xml_CB_RF.txt")
        Assert.Contains(vbTab & "Ошибка! Неверный формат имени XML-файла ПС.", protocol)
        Assert.DoesNotContain("Загрузка информации прервана", protocol)
        Assert.Contains("с ошибками - " & vbTab & vbTab & "1", protocol)
    End Sub
End Class
