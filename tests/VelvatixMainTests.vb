Imports System.Diagnostics
Imports System.IO
Imports System.Reflection

''' <summary>
''' The main program's start and main window: login, change of one's own password, the licence check
''' when the window loads, and behind it (the participant combos filled as Load_CmbResidents fills them after a
''' passed check) the participant and PS, the access type, the companion programs, About, exit and restart.
''' </summary>
Public Class VelvatixMainTests
    Implements IDisposable
    ' The main window's shared controls (FCmbResidents, FStatusBar, ...) as they were before the test: its Load
    ' points them at its own controls, given back afterwards to the other tests.
    Private ReadOnly sharedControls As New Dictionary(Of FieldInfo, Object)
    Private Shared started As Boolean
    Private Const ExitSetVariable As String = "VELVATIX_MAIN_EXIT_SET"

    Public Sub New()
        If Not started Then
            Logon("USER1", "user1")
            started = True
        End If
        ' The main window's size and place as ReadCCFEASET gives them without a SET file.
        SetGlobal("sStartWight", "728") : SetGlobal("sStartHeight", "500")
        SetGlobal("s_Top", "140") : SetGlobal("s_Left", "94") : SetGlobal("s_WinStatus", "1")
        For Each fld As FieldInfo In GetType(VELVATIX.FrmMain).GetFields(BindingFlags.Public Or BindingFlags.Static)
            If Not fld.Name.StartsWith("FFrm") Then sharedControls(fld) = fld.GetValue(Nothing)
        Next
        Dim mainField As FieldInfo = App.GetType("VELVATIX.VK", True).GetField("FFrmMain")
        sharedControls(mainField) = mainField.GetValue(Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each saved As KeyValuePair(Of FieldInfo, Object) In sharedControls
            saved.Key.SetValue(Nothing, saved.Value)
        Next
    End Sub

    ' The form's handlers are not public: they are reached by name.
    Private Shared Function Call_(target As Object, method As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static).Invoke(target, args)
    End Function

    ''' <summary>A control or menu item of the form (its WithEvents field).</summary>
    Private Shared Function Item(Of T)(form As Object, name As String) As T
        Return CType(form.GetType().GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), T)
    End Function

    ''' <summary>
    ''' The main window as VK.AppMain opens it. The test database's participants hold no valid key, so its load
    ''' answers their messages and leaves it disabled; the window is then hidden, kept for the test.
    ''' </summary>
    Private Shared Function MainWindow(ByRef texts As List(Of String)) As VELVATIX.FrmMain
        Dim f As New VELVATIX.FrmMain
        App.GetType("VELVATIX.VK", True).GetField("FFrmMain").SetValue(Nothing, f)
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK, DialogResult.OK)
            f.Show()
            Application.DoEvents()
            texts = answer.Texts
        End Using
        f.Hide()
        Return f
    End Function

    ''' <summary>Behind the licence check: participant 1 in the combos, as Load_CmbResidents adds one that passed it.</summary>
    Private Shared Function MainWindowBehindTheCheck() As VELVATIX.FrmMain
        Dim texts As List(Of String) = Nothing
        Dim f As VELVATIX.FrmMain = MainWindow(texts)
        VELVATIX.FrmMain.FCmbResidents.Items.Add("Общество с ограниченной ответственностью ""Первый экспортёр""")
        VELVATIX.FrmMain.FCmbRESIDENT_ID.Items.Add(1)
        ' What DisableAll closed when no participant was left.
        For Each name As String In {"MnuRekvizits", "MnuDocuments", "MnuRep", "MnuLR", "MnuOb", "MnuServis", "MnuApp"}
            Item(Of MenuItem)(f, name).Enabled = True
        Next
        Item(Of ToolBar)(f, "ToolBar1").Enabled = True
        Return f
    End Function

    <Fact>
    Public Sub LoginWithAWrongPasswordIsRefused()
        Try
            SetGlobal("gAppUserName", "USER1")
            SetGlobal("gAppUserPassword", "wrong")
            Using answer As New DialogAnswer(DialogResult.OK)
                Assert.Equal(8, CInt(Run("Common", "CheckSecurity")))
                Assert.Contains("Неверная учётная информация", answer.Texts(0))
            End Using
        Finally
            Logon("USER1", "user1")
        End Try
    End Sub

    <Fact>
    Public Sub OwnPasswordIsChangedOnTheSecondPanel()
        Dim f As New VELVATIX.FrmPassword
        Try
            f.Show()
            SetGlobal("gCCFEASETFileName", Path.GetTempFileName())
            Find(Of TextBox)(f, "tbUserName").Text = "AUDIT1"
            Find(Of TextBox)(f, "tbUserPassword").Text = "audit1"
            Find(Of Button)(f, "btnNewPW").PerformClick()
            Assert.Equal(235, f.Height)
            Assert.False(Find(Of Button)(f, "btnNewPW").Enabled)
            Find(Of TextBox)(f, "tbNewPW").Text = "audit2"
            Find(Of TextBox)(f, "tbNewPWConfirm").Text = "audit2"
            Using answer As New DialogAnswer(DialogResult.OK)
                Find(Of Button)(f, "btnGo").PerformClick()
                Assert.Equal("Пароль изменён.", answer.Texts(0))
            End Using
            ' The login goes on to the splash (then the main window): stopped here.
            For Each splash As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x Is VELVATIX.FormZastavka2).ToList()
                splash.Dispose()
            Next
            Assert.Equal("audit2", CStr(GetGlobal("gAppUserPassword")))
            Logon("AUDIT1", "audit2")
            SetGlobal("gAppUserPassword", "audit1")
            Using answer As New DialogAnswer(DialogResult.OK)
                Assert.Equal(8, CInt(Run("Common", "CheckSecurity")))
            End Using
        Finally
            f.Dispose()
            Sql("EXECUTE U_USERS_UPDATE_PASSWORD @USER_ID = 'AUDIT1', @USER_PW = 'audit1', @RC = 0")
            Logon("USER1", "user1")
        End Try
    End Sub

    <Fact>
    Public Sub ParticipantsWithoutAValidKeyAreLeftOutAndWithNoneLeftAllIsDisabled()
        Dim texts As List(Of String) = Nothing
        Dim f As VELVATIX.FrmMain = MainWindow(texts)
        Assert.Equal(3, texts.Count)
        Assert.Contains(texts, Function(t) t.Contains("Неверный ключ программного средства") And t.Contains("Первый экспортёр"))
        Assert.Contains(texts, Function(t) t.Contains("Неверный ключ программного средства") And t.Contains("Иванов Иван Иванович"))
        Assert.Contains("нет доступа ни к одному Участнику ВЭД", texts(2))
        Assert.Equal(0, VELVATIX.FrmMain.FCmbResidents.Items.Count)
        Assert.False(Item(Of MenuItem)(f, "MnuRekvizits").Enabled)
        Assert.False(Item(Of MenuItem)(f, "MnuDocuments").Enabled)
        Assert.False(Item(Of ToolBar)(f, "ToolBar1").Enabled)
        Assert.True(Item(Of MenuItem)(f, "MnuExit").Enabled)
    End Sub

    <Fact>
    Public Sub ChoosingParticipantAndPsLoadsItsPsWithTheirPriz138()
        Dim f As VELVATIX.FrmMain = MainWindowBehindTheCheck()
        Sql("DELETE FROM PS WHERE PS_ID IN (9121, 9122)")
        Sql("DELETE FROM DOGOVOR WHERE DOG_ID = 9121")
        ' Two PS of participant 1 on one contract, one by 117-И (PRIZ_138 0) and one by 138-И.
        Sql("INSERT INTO DOGOVOR (RESIDENT_ID, DOG_ID, DOG_NPP, VID_KONTR, N_KONTR, D_KONTR, PARTNER_ID, KVALK) VALUES (1, 9121, 1, '1', 'T-9121', '2012-11-01', 0, '840')")
        Sql("INSERT INTO PS (RESIDENT_ID, PS_ID, DOG_ID, DOG_NPP, N_PS, PRIZ_138, BANK_ID, PARTNER_ID) VALUES " &
            "(1, 9121, 9121, 1, '12120001/1481/0000/1/0', '0', 0, 0), (1, 9122, 9121, 1, '12120002/1481/0000/1/1', '1', 0, 0)")
        Try
            ' As Load selects the start participant, then the start PS (what other tests left in the lists may
            ' raise messages on the way: closed).
            Using New DialogAnswer()
                VELVATIX.FrmMain.FCmbResidents.SelectedIndex = 0
            End Using
            Assert.Equal(1, CInt(Run("VELVATIX.REFRESH", "GetCurRESIDENT_ID")))
            Assert.Contains("12120002/1481/0000/1/1", VELVATIX.FrmMain.FCmbPS.Items.Cast(Of Object).Select(Function(o) o.ToString))
            Using New DialogAnswer()
                VELVATIX.FrmMain.Position_InCmbPS(9122)
            End Using
            Assert.Equal(9122, CInt(Run("VELVATIX.REFRESH", "GetCurPS_ID_From_Cmb")))
            Assert.Equal(1, CInt(Run("VELVATIX.REFRESH", "GetCurPS_PRIZ_138_From_Cmb")))
            Using New DialogAnswer()
                Item(Of ComboBox)(f, "CmbPS").SelectedIndex = VELVATIX.FrmMain.FCmbPS_ID.FindStringExact("9121")
            End Using
            Assert.Equal(9121, CInt(Run("VELVATIX.REFRESH", "GetCurPS_ID_From_Cmb")))
            Assert.Equal(0, CInt(Run("VELVATIX.REFRESH", "GetCurPS_PRIZ_138_From_Cmb")))
        Finally
            Sql("DELETE FROM PS WHERE PS_ID IN (9121, 9122)")
            Sql("DELETE FROM DOGOVOR WHERE DOG_ID = 9121")
        End Try
    End Sub

    <Fact>
    Public Sub AccessTypeDisablesTheMenuItemsItWithholds()
        Dim f As VELVATIX.FrmMain = MainWindowBehindTheCheck()
        ' An access type as ADMIN's tuner makes it: it withholds Подтверждающие документы and the Отчёты menu.
        Sql("DELETE FROM ACCESS_TYPES_USERS WHERE USER_ID = 'AUDIT1'")
        Sql("INSERT INTO ACCESS_TYPES (TYPE_NOTES) VALUES ('main window test')")
        Sql("INSERT INTO ACCESS_TYPES_PARAMS (TYPE_ID, PARAM_ID) SELECT TYPE_ID, 12 FROM ACCESS_TYPES WHERE TYPE_NOTES = 'main window test'")
        Sql("INSERT INTO ACCESS_TYPES_PARAMS (TYPE_ID, PARAM_ID) SELECT TYPE_ID, 25 FROM ACCESS_TYPES WHERE TYPE_NOTES = 'main window test'")
        Sql("INSERT INTO ACCESS_TYPES_USERS (USER_ID, TYPE_ID) SELECT 'AUDIT1', TYPE_ID FROM ACCESS_TYPES WHERE TYPE_NOTES = 'main window test'")
        Try
            ' As FrmMain.Load applies the user's access type once the participants are in.
            VELVATIX.FrmMain.AType = New VELVATIX.AccessType("AUDIT1")
            VELVATIX.FrmMain.AType.VK_Tuner_MainMenu()
            Assert.False(Item(Of MenuItem)(f, "MnuPD").Enabled)
            Assert.False(Item(Of ToolBarButton)(f, "ToolBarPD").Enabled)
            Assert.False(Item(Of MenuItem)(f, "MnuRep").Enabled)
            Assert.True(Item(Of MenuItem)(f, "MnuPS").Enabled)
            Assert.True(Item(Of ToolBarButton)(f, "ToolBarPS").Enabled)
            Assert.Equal("*", CStr(GetGlobal("gUserAccessRestrict")))
        Finally
            Sql("DELETE p FROM ACCESS_TYPES_PARAMS p JOIN ACCESS_TYPES t ON t.TYPE_ID = p.TYPE_ID WHERE t.TYPE_NOTES = 'main window test'")
            Sql("DELETE FROM ACCESS_TYPES_USERS WHERE USER_ID = 'AUDIT1'")
            Sql("DELETE FROM ACCESS_TYPES WHERE TYPE_NOTES = 'main window test'")
        End Try
    End Sub

    <Fact>
    Public Sub AccessTypeThatCannotBeReadLeavesTheWorkDisabled()
        Dim f As VELVATIX.FrmMain = MainWindowBehindTheCheck()
        ' A user whose access type withholds nothing keeps the work.
        VELVATIX.FrmMain.AType = New VELVATIX.AccessType("USER1")
        VELVATIX.FrmMain.AType.VK_Tuner_MainMenu()
        Assert.True(Item(Of MenuItem)(f, "MnuDocuments").Enabled)
        ' The server does not answer while the access type is read (no server listens on the port).
        Dim own As Object = GetGlobal("gConString")
        SetGlobal("gConString", New System.Data.SqlClient.SqlConnection("server=127.0.0.1,1; database=VK; uid=USER1; pwd=user1; Connect Timeout=5"))
        Try
            Using answer As New DialogAnswer(DialogResult.OK)
                VELVATIX.FrmMain.AType = New VELVATIX.AccessType("AUDIT1")
                Assert.StartsWith("Ошибка при выполнении хранимой процедуры ACCESS_TYPES_PARAMS_SELECT_BY_USER_ID", answer.Texts(0))
            End Using
        Finally
            SetGlobal("gConString", own)
        End Try
        ' What the user may not do is unknown: the work is closed as when no participant is left.
        VELVATIX.FrmMain.AType.VK_Tuner_MainMenu()
        Assert.False(Item(Of MenuItem)(f, "MnuDocuments").Enabled)
        Assert.False(Item(Of MenuItem)(f, "MnuRep").Enabled)
        Assert.False(Item(Of ToolBar)(f, "ToolBar1").Enabled)
    End Sub

    <Fact>
    Public Sub PdButtonOpensThePdListAndTheFilterMenuOffersOnlyItsFilters()
        Dim f As VELVATIX.FrmMain = MainWindowBehindTheCheck()
        Using New DialogAnswer()
            VELVATIX.FrmMain.FCmbResidents.SelectedIndex = 0
        End Using
        Sql("DELETE FROM SPR_CONFIRM WHERE PD_ID = 9121")
        Sql("INSERT INTO SPR_CONFIRM (PD_ID, RESIDENT_ID, PRIZ_138) VALUES (9121, 1, '1')")
        f.Show()
        Try
            Using answer As New DialogAnswer()
                f.ToolBar1_ButtonClick(Item(Of ToolBar)(f, "ToolBar1"), New ToolBarButtonClickEventArgs(Item(Of ToolBarButton)(f, "ToolBarPD")))
                Application.DoEvents()
            End Using
            Assert.Same(f, VELVATIX.FrmMain.FFrmPD.MdiParent)
            Assert.Same(VELVATIX.FrmMain.FFrmPD, f.ActiveMdiChild)
            Call_(f, "CntMnuFiltr_Popup", Nothing, EventArgs.Empty)
            Assert.True(Item(Of MenuItem)(f, "MnFiltrPD_All").Visible)
            Assert.True(Item(Of MenuItem)(f, "MnFiltrPD_BezPS").Visible)
            Assert.False(Item(Of MenuItem)(f, "MnFiltrOPL_All").Visible)
            Assert.False(Item(Of MenuItem)(f, "MnFiltrSPR_CONFIRM_All").Visible)
        Finally
            VELVATIX.FrmMain.FFrmPD.Close()
            f.Hide()
            Sql("DELETE FROM SPR_CONFIRM WHERE PD_ID = 9121")
        End Try
    End Sub

    <Fact>
    Public Sub CompanionProgramsStartFromTheProgramFolderWithUserAndPassword()
        Dim f As VELVATIX.FrmMain = MainWindowBehindTheCheck()
        ' A program folder whose name holds a space, holding Query.exe and NSI.exe only, beside a program named as the
        ' part before the space; each stand-in program writes down how it was started.
        Dim root As String = Path.Combine(Path.GetTempPath(), "velvatix_apps_" & Guid.NewGuid().ToString("N"))
        Dim folder As String = Path.Combine(root, "my apps")
        Directory.CreateDirectory(folder)
        Dim started As String = Path.Combine(root, "started.txt")
        For Each exe As String In {"Query.exe", "NSI.exe", "../my"}
            File.WriteAllText(Path.Combine(folder, exe), "#!/bin/sh" & vbLf & "echo """ & exe & " $*"" >> " & started & vbLf)
            Process.Start("chmod", "+x """ & Path.Combine(folder, exe) & """").WaitForExit()
        Next
        Dim savedPath As Object = GetGlobal("gAppSELNEZOPath")
        Try
            SetGlobal("gAppSELNEZOPath", folder)
            Call_(f, "SetMnuApp")
            Assert.True(Item(Of MenuItem)(f, "MnuAрр_Query").Enabled)
            Assert.True(Item(Of ToolBarButton)(f, "ToolBarAppNSI").Enabled)
            Assert.False(Item(Of MenuItem)(f, "MnuAрр_Tuning").Enabled)
            Assert.False(Item(Of MenuItem)(f, "MnuAрр_Admin").Enabled)
            Item(Of MenuItem)(f, "MnuAрр_Query").PerformClick()
            Dim until As Date = Date.Now.AddSeconds(10)
            Do While Not File.Exists(started) And Date.Now < until
                Threading.Thread.Sleep(100)
            Loop
            Assert.Equal("Query.exe USER1 user1", File.ReadAllText(started).Trim)
        Finally
            SetGlobal("gAppSELNEZOPath", savedPath)
            Directory.Delete(root, True)
        End Try
    End Sub

    ' The real Query.exe from the program folder, started by the menu as "<folder>\Query.exe USER1 user1": it is still
    ' running a while later (it loads its resources and logs the user in).
    <Fact>
    Public Sub QueryStartedFromTheMenuKeepsRunning()
        Dim f As VELVATIX.FrmMain = MainWindowBehindTheCheck()
        Dim savedPath As Object = GetGlobal("gAppSELNEZOPath")
        Try
            SetGlobal("gAppSELNEZOPath", Path.GetDirectoryName(GetType(VELVATIX.FrmMain).Assembly.Location))
            Call_(f, "SetMnuApp")
            Item(Of MenuItem)(f, "MnuAрр_Query").PerformClick()
            Threading.Thread.Sleep(6000)
            Dim child As Process = Nothing
            For Each p As Process In Process.GetProcesses()
                Try
                    If File.ReadAllText("/proc/" & p.Id & "/cmdline").Replace(vbNullChar, " ").Contains("\Query.exe USER1 user1") Then child = p
                Catch ex As IOException
                End Try
            Next
            Assert.NotNull(child)
            child.Kill()
        Finally
            SetGlobal("gAppSELNEZOPath", savedPath)
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheKeysOfTheUsersParticipants()
        Dim f As VELVATIX.FrmMain = MainWindowBehindTheCheck()
        Dim rows As Integer = -1
        Dim names As New List(Of String)
        Using answer As New DialogAnswer(CType(Sub(about As Form)
                                                   Dim grid As DataGrid = Find(Of DataGrid)(about, "gridKeys")
                                                   Dim table As DataTable = CType(grid.DataSource, DataSet).Tables(0)
                                                   rows = table.Rows.Count
                                                   For Each r As DataRow In table.Rows
                                                       names.Add(r("NAMER").ToString)
                                                   Next
                                                   about.Close()
                                               End Sub, Action(Of Form)))
            Item(Of MenuItem)(f, "mnuAbout").PerformClick()
        End Using
        Assert.Equal(2, rows)
        Assert.Contains(names, Function(n) n.Contains("Первый экспортёр"))
    End Sub

    <Fact>
    Public Sub ExitCancelledKeepsTheProgramRunning()
        Dim f As VELVATIX.FrmMain = MainWindowBehindTheCheck()
        Dim setFile As String = Path.GetTempFileName()
        SetGlobal("gCCFEASETFileName", setFile)
        Try
            Using answer As New DialogAnswer(DialogResult.Cancel)
                Item(Of MenuItem)(f, "MnuExit").PerformClick()
                Assert.Contains("Вы действительно хотите выйти из приложения", answer.Texts(0))
            End Using
            Assert.Equal("", File.ReadAllText(setFile))
        Finally
            File.Delete(setFile)
        End Try
    End Sub

    ''' <summary>
    ''' Exit ends the process (SaveAndExit calls End), so it runs in a second test process (ExitInAChildProcess);
    ''' this process then starts again from the SET file it wrote: ReadCCFEASET reads the settings back.
    ''' </summary>
    <Fact>
    Public Sub ExitSavesTheSettingsThatTheNextStartReads()
        Dim setFile As String = Path.GetTempFileName()
        Try
            Dim psi As New ProcessStartInfo("mono", """" & Environment.GetCommandLineArgs()(0) & """ """ &
                                            GetType(VelvatixMainTests).Assembly.Location & """ -noshadow -method " &
                                            GetType(VelvatixMainTests).FullName & ".ExitInAChildProcess") With {
                                            .UseShellExecute = False, .RedirectStandardOutput = True}
            psi.EnvironmentVariables(ExitSetVariable) = setFile
            Using child As Process = Process.Start(psi)
                child.StandardOutput.ReadToEnd()
                Assert.True(child.WaitForExit(120000))
            End Using
            SetGlobal("gCCFEASETFileName", setFile)
            Assert.Equal(0, CInt(Run("Common", "ReadCCFEASET")))
            Assert.Equal("1000", CStr(GetGlobal("sStartWight")))
            Assert.Equal(1, CInt(GetGlobal("gStartKlient")))
            Assert.Equal(1, CInt(GetGlobal("gShowDB")))
            Assert.False(VELVATIX.FrmReportViewer.blnWarnAuto)
            Assert.Equal(60, VELVATIX.FrmReportViewer.intWarnDZIODays)
            Assert.False(VELVATIX.FrmReportViewer.blnPrint_Podpis_VBK)
            Assert.False(VELVATIX.FrmReportViewer.blnPrint_BankInfo_SPR_PD)
        Finally
            VELVATIX.FrmReportViewer.blnWarnAuto = True
            VELVATIX.FrmReportViewer.intWarnDZIODays = 45
            VELVATIX.FrmReportViewer.blnPrint_Podpis_VBK = True
            VELVATIX.FrmReportViewer.blnConfirm_Podpis_VBK = True
            VELVATIX.FrmReportViewer.blnPrint_BankInfo_SPR_PD = True
            SetGlobal("gShowDB", 0)
            File.Delete(setFile)
        End Try
    End Sub

    ''' <summary>The second process of ExitSavesTheSettingsThatTheNextStartReads (does nothing in the suite's own run).</summary>
    <Fact>
    Public Sub ExitInAChildProcess()
        Dim setFile As String = Environment.GetEnvironmentVariable(ExitSetVariable)
        If String.IsNullOrEmpty(setFile) Then Return
        Dim f As VELVATIX.FrmMain = MainWindowBehindTheCheck()
        VELVATIX.FrmMain.FCmbResidents.SelectedIndex = 0
        SetGlobal("gCCFEASETFileName", setFile)
        f.Width = 1000
        ' Settings the user changes in Сервис / Настройка before leaving.
        Item(Of MenuItem)(f, "MnuAutoWarnOff").PerformClick()
        Item(Of MenuItem)(f, "MnuTunerWarnDZIO60").PerformClick()
        Item(Of MenuItem)(f, "MnuPrintSignVBKNo").PerformClick()
        Item(Of MenuItem)(f, "MnuPrintBankInfoSPR_PD_No").PerformClick()
        Item(Of MenuItem)(f, "MnuTunerShowDB_Yes").PerformClick()
        Using answer As New DialogAnswer(DialogResult.OK)
            Item(Of MenuItem)(f, "MnuExit").PerformClick()
        End Using
    End Sub

End Class
