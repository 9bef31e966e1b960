Imports System.IO
Imports System.Reflection
Imports System.Data.SqlClient
Imports TUNER

''' <summary>
''' TUNING.exe (004_TUNER): its settings files through the Win32 stand-in, the key check, and its three tabs
''' (participants, database connection, working folders) and the first-run connection dialog against the
''' SQL Server stand-in and the database from db/.
''' </summary>
Public Class TunerTests

    ' A folder of its own for the settings files the tests write; paths are handed over in Windows form.
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "TunerTests")
    ''' <summary>
    ''' INN of the participant these tests create and remove. Participants_SaveRefusedByTheKeyCheck
    ''' and Participants_AddEditDelete clear it through RemoveParticipant before they start. Without
    ''' that, a row left by an earlier run would make the insert fail with RC 40, the duplicate-INN
    ''' answer shown in Participants_DuplicateInnRefused.
    ''' </summary>
    Private Const TestInn As String = "7701000017"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. CreateDirectory
    ''' does nothing when the folder already exists.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Folder)
    End Sub

    ''' <summary>
    ''' Joins with a backslash instead of Path.Combine, so the program always gets the Windows form
    ''' of the path. WriteIni writes the same file through Path.Combine, so the tests depend on the
    ''' program's settings-file code opening the backslash form as that file.
    ''' </summary>
    Private Shared Function WinPath(ByVal name As String) As String
        Return Folder & "\" & name
    End Function

    Private Shared Sub WriteIni(ByVal name As String, ByVal ParamArray lines() As String)
        ' The lines are joined with CRLF and a closing CRLF is added, so the last key ends with a
        ' line break like every other key.
        File.WriteAllText(Path.Combine(Folder, name), String.Join(vbCrLf, lines) & vbCrLf)
    End Sub

    ' Logs USER1 in as AppMain does, from the SELNEZO.INI the run script wrote beside WINDIR.
    Private Shared Sub LogIn()
        ' Only the INI comes from the program's own Windows directory, so the log-on uses the real
        ' connection settings. The SET file is pointed at the test folder, where tests may delete
        ' and rewrite it.
        gCCFEAINIFileName = WindowsDirectory() & "\SELNEZO.INI"
        gCCFEASETFileName = WinPath("SELNEZO.SET")
        ' Each ReadCCFEAINI call in this file is preceded by clearing gDataBaseName. That way a
        ' database name asserted afterwards can only have come from the file just read, not from
        ' an earlier test.
        gDataBaseName = ""
        ' 0 is the success code. ReadCCFEAINI_KeyMissing_AnsweredNo_Returns32 shows the code for a
        ' missing key when the question is answered No.
        Assert.Equal(0, ReadCCFEAINI())
        gAppUserName = "USER1"
        gAppUserPassword = "user1"
        ' CheckSecurity must pass for USER1 and set gUserRole. Connection_TestedWrittenAndReread
        ' later checks that saving the connection leaves this role unchanged.
        Assert.Equal(0, CheckSecurity())
        Assert.Equal("USER", gUserRole)
        MakeConnectionString()
    End Sub

    Private Shared Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        ' Each call builds a connection of its own from the globals that LogIn filled, so Query
        ' works only after LogIn. The Using block disposes the connection even when an assertion
        ' inside a caller's loop throws.
        Using cn As New SqlConnection("database=" & gDataBaseName & "; server=" & gSQLServerName & "; uid=" & gSQLUserName & "; pwd=" & gSQLUserPassword)
            Dim cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                ' Values bind by position: the first to @P0, the second to @P1, and so on.
                ' AddWithValue takes the SQL type from the .NET type of each value.
                cmd.Parameters.AddWithValue("@P" & i, values(i))
            Next
            Dim t As New DataTable
            ' Fill opens the closed connection and closes it again. For an INSERT or DELETE the
            ' table simply stays empty, so the same helper serves statements and the procedures
            ' whose single result row carries RC and RESIDENT_ID.
            Call New SqlDataAdapter(cmd).Fill(t)
            Return t
        End Using
    End Function

    Private Shared Sub RemoveParticipant(ByVal inn As String)
        ' Looks the participant up by INN, because the RESIDENT_ID of a row left by another run is
        ' not known. With no match the loop does nothing, and several matches are each deleted.
        For Each r As DataRow In Query("SELECT RESIDENT_ID FROM RESIDENTS WHERE INN = @P0", inn).Rows
            ' Each id goes through U_RESIDENTS_DELETE one at a time. The literal @RC = 0 only
            ' supplies the output parameter's starting value.
            Query("EXECUTE U_RESIDENTS_DELETE @RESIDENT_ID = @P0, @RC = 0", r(0))
        Next
    End Sub

    ' The form as the program shows it (once per run: its grid style is shared), on the tab asked for.
    Private Shared Function OpenTuner(ByVal tab As Integer) As FrmTuner
        ' FTS is cleared so the new form sets up the shared grid style again, instead of finding
        ' the one a form from an earlier test left. Participants_AddEditDelete reads the INN
        ' column of this style after its reloads.
        FrmTuner.FTS = Nothing
        Dim f As New FrmTuner
        ' Show raises the form's Load, so the participant grid is filled before any field is read.
        f.Show()
        f.tabTuner.SelectedIndex = tab
        ' Lets the tab change and any queued messages run, so that button visibility and field
        ' contents match the tab asked for when the test reads them.
        Application.DoEvents()
        Return f
    End Function

    ' ---- settings files ----

    <Fact>
    Public Sub ReadCCFEAINI_ReadsTheFourConnectionKeys()
        ' All four connection keys are present, so ReadCCFEAINI has nothing to ask about and
        ' returns 0.
        WriteIni("SELNEZO.INI", "[CONNECTION]", "SQLServerName=127.0.0.1,14330", "DataBaseName=VK", "UserTmp_ID=tmp_id", "UserTmp_PW=tmp_pw")
        gCCFEAINIFileName = WinPath("SELNEZO.INI")
        gDataBaseName = ""
        Assert.Equal(0, ReadCCFEAINI())
        Assert.Equal("127.0.0.1,14330", gSQLServerName)
        Assert.Equal("VK", gDataBaseName)
        Assert.Equal("tmp_id", gSQLUserTmp_ID)
        Assert.Equal("tmp_pw", gSQLUserTmp_PW)
    End Sub

    <Fact>
    Public Sub ReadCCFEAINI_KeyMissing_AnsweredNo_Returns32()
        ' Same file as the test above but without UserTmp_PW. ReadCCFEAINI then shows a message
        ' naming the missing key.
        WriteIni("SELNEZO.INI", "[CONNECTION]", "SQLServerName=127.0.0.1,14330", "DataBaseName=VK", "UserTmp_ID=tmp_id")
        gCCFEAINIFileName = WinPath("SELNEZO.INI")
        gDataBaseName = ""
        ' Answering No to that message gives 32. The first recorded text is checked for the
        ' missing key's name.
        Using answer As New DialogAnswer(DialogResult.No)
            Assert.Equal(32, ReadCCFEAINI())
            Assert.Contains("UserTmp_PW", answer.Texts(0))
        End Using
    End Sub

    <Fact>
    Public Sub ReadCCFEASET_ReadsPathWorkDir()
        ' The five folder keys sit under the PATHWORKDIR section, each with a distinct value, so a
        ' key read into the wrong global would show in the comparison.
        WriteIni("SELNEZO.SET", "[PATHWORKDIR]", "PathProtokol=/tmp/p", "PathStream=/tmp/s", "PathToBanks=/tmp/b", "PathTemp=/tmp/t", "PathQuery=/tmp/q")
        gCCFEASETFileName = WinPath("SELNEZO.SET")
        Assert.Equal(0, ReadCCFEASET())
        ' Both arrays are compared element by element, in the order of the keys in the file.
        Assert.Equal({"/tmp/p", "/tmp/s", "/tmp/b", "/tmp/t", "/tmp/q"}, {gPathProtokol, gPathStream, gPathToBanks, gPathTemp, gPathQuery})
    End Sub

    <Fact>
    Public Sub SetPrivateIni_IsReadBackByAnotherProgramsGetPrivateIni()
        ' Written by TUNER's SetPrivateIni, then read back by ADMIN.exe's GetPrivateIni, which
        ' shows that both programs agree on the file's format.
        SetPrivateIni("VK", "LastUserName", "USER1", WinPath("SHARED.SET"))
        Dim admin As Assembly = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ADMIN.exe"))
        ' The type is found by its short name, so the namespace it sits in does not matter. First
        ' throws if ADMIN.exe has no such type.
        Dim iniFiles As Type = admin.GetTypes().First(Function(t) t.Name = "INIFILES")
        ' Invoking with Nothing as the target works because a module's members compile to shared
        ' methods.
        Assert.Equal("USER1", iniFiles.GetMethod("GetPrivateIni").Invoke(Nothing, {"VK", "LastUserName", WinPath("SHARED.SET")}))
    End Sub

    ' ---- participants ----

    <Fact>
    Public Sub CheckKey_RefusesKeyNotOfTheInnAndKeyOfWrongLength()
        ' The seeded participants' keys are placeholders: neither decodes to its INN.
        Assert.False(TUNER.tuner.CheckKey("00000000000000000000", "5036000001"))
        ' A twelve-digit INN paired with a key of twenty characters; the check refuses it as well.
        Assert.False(TUNER.tuner.CheckKey("11111111111111111111", "770000000012"))
        ' Nineteen characters, one fewer than the keys above, so this case tests the length rule
        ' on its own.
        Assert.False(TUNER.tuner.CheckKey("0000000000000000000", "5036000001"))
    End Sub

    <Fact>
    Public Sub Participants_SaveRefusedByTheKeyCheck()
        LogIn()
        ' Removes any earlier row with this INN, so the zero-row assertion at the end can only
        ' mean that the refused save wrote nothing.
        RemoveParticipant(TestInn)
        Using f As FrmTuner = OpenTuner(0)
            ' The form's load has already read the participants, and at least two must be there.
            Assert.True(TUNER.tuner.ResidentsCount >= 2)
            f.tbNameR.Text = "ООО ""Проверка ключа"""
            f.TxtINN.Text = TestInn
            f.cmbTYPE.SelectedIndex = 0
            ' The key is typed as four five-character parts, twenty characters in all. CheckKey
            ' refuses it for this INN, so the save stops at the key check.
            f.tbKey1.Text = "ABCDE" : f.tbKey2.Text = "FGHIJ" : f.tbKey3.Text = "KLMNO" : f.tbKey4.Text = "PQRST"
            Using answer As New DialogAnswer(DialogResult.OK)
                ' Add runs the key check before any insert. The refusal is a message box, which
                ' the OK answer closes.
                f.btnAddBank.PerformClick()
                Assert.Equal("Неправильное значение Ключа программного средства.", answer.Texts(0))
            End Using
            Assert.Equal(0, Query("SELECT 1 FROM RESIDENTS WHERE INN = @P0", TestInn).Rows.Count)
        End Using
    End Sub

    ' At start the participants tab shows its own buttons, not the other tabs' "Записать" in Добавить's place.
    <Fact>
    Public Sub Participants_TabShowsItsOwnButtonsAtStart()
        LogIn()
        Using f As FrmTuner = OpenTuner(0)
            Assert.True(f.btnAddBank.Visible)
            Assert.False(f.btnSaveConnectBase.Visible)
            Assert.False(f.btnSavePathDir.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Participants_MissingInnRefused()
        LogIn()
        Using f As FrmTuner = OpenTuner(0)
            f.tbNameR.Text = "ООО ""Без ИНН"""
            ' The INN is empty while the name is filled, so the refusal can only come from the INN
            ' rule.
            f.TxtINN.Text = ""
            Using answer As New DialogAnswer(DialogResult.OK)
                f.btnAddBank.PerformClick()
                Assert.Equal("Отсутствует Идентификационный номер налогоплательщика (ИНН).", answer.Texts(0))
            End Using
        End Using
    End Sub

    ' Behind the key check: the insert and update FrmTuner sends once a key has passed, then the form's own reload,
    ' and the delete through the form's button (which has no key check).
    <Fact>
    Public Sub Participants_AddEditDelete()
        LogIn()
        RemoveParticipant(TestInn)
        ' The same insert the form sends once a key has passed, bypassing the key check. @DGR goes
        ' in as '20030115' and comes back in TxtDGR as 15.01.2003, day first with dots. @TYPE '1'
        ' is the first entry of the combo.
        Dim added As DataRow = Query("EXECUTE U_RESIDENTS_INSERT @NAMER = 'ООО ""Новый участник""', @NAMER_S = NULL, @SUB = NULL, " &
            "@REGION = NULL, @CITY = 'Тула', @PUNKT = NULL, @STREET = NULL, @HOUSE = NULL, @KORPUS = NULL, @OFFICE = NULL, " &
            "@OGRN = '1027700000018', @DGR = '20030115', @INN = '" & TestInn & "', @KPP = NULL, @TYPE = '1', @PRIM = NULL, " &
            "@KEY_PRG = 'ABCDEFGHIJKLMNOPQRST', @USER_ID = 'USER1', @RESIDENT_ID = 0, @RC = 0").Rows(0)
        ' RC 0 means the insert was accepted. The result row also carries the new RESIDENT_ID.
        Assert.Equal(0, CInt(added("RC")))
        Dim id As Integer = CInt(added("RESIDENT_ID"))
        ' The insert also links the participant to the user given in @USER_ID, with exactly one
        ' row.
        Assert.Equal(1, Query("SELECT 1 FROM U_USERS_RESIDENTS WHERE USER_ID = 'USER1' AND RESIDENT_ID = @P0", id).Rows.Count)

        Using f As FrmTuner = OpenTuner(0)
            ' gRESIDENT_ID picks which participant Load_Grid puts into the fields. The form passes
            ' itself as the argument.
            gRESIDENT_ID = id
            f.Load_Grid(f)
            Assert.Equal("ООО ""Новый участник""", f.tbNameR.Text)
            Assert.Equal("15.01.2003", f.TxtDGR.Text)
            ' The TYPE codes map to combo indexes one lower: '1' is index 0 here, and after the
            ' update '2' is index 1.
            Assert.Equal(0, f.cmbTYPE.SelectedIndex)

            ' The id is concatenated into the statement as an integer, and the text values go
            ' through @P0 to @P3. INN and KEY_PRG are passed unchanged, so the update keeps the
            ' key that was set at insert.
            Dim edited As DataRow = Query("EXECUTE U_RESIDENTS_UPDATE @RESIDENT_ID = " & id & ", @NAMER = @P0, @NAMER_S = NULL, " &
                "@SUB = NULL, @REGION = NULL, @CITY = @P1, @PUNKT = NULL, @STREET = NULL, @HOUSE = NULL, @KORPUS = NULL, " &
                "@OFFICE = NULL, @OGRN = NULL, @DGR = NULL, @INN = @P2, @KPP = NULL, @TYPE = '2', @PRIM = NULL, " &
                "@KEY_PRG = @P3, @RC = 0", "ИП Новый", "Тверь", TestInn, "ABCDEFGHIJKLMNOPQRST").Rows(0)
            Assert.Equal(0, CInt(edited("RC")))
            ' The update happened behind the form's back, so the form reloads before its fields
            ' are compared.
            f.Load_Grid(f)
            Assert.Equal("ИП Новый", f.tbNameR.Text)
            Assert.Equal("Тверь", f.TxtCity.Text)
            Assert.Equal(1, f.cmbTYPE.SelectedIndex)

            ' Two answers are given: one for the delete question and one for the result message.
            ' That is why the second recorded text is checked.
            Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
                f.btnDelBank.PerformClick()
                Assert.Equal("Информация удалена из базы данных.", answer.Texts(1))
            End Using
            Assert.Equal(0, Query("SELECT 1 FROM RESIDENTS WHERE RESIDENT_ID = @P0", id).Rows.Count)
            ' The grid keeps its columns through the reloads.
            Assert.Equal("Идентификационный номер налогоплательщика (ИНН)", FrmTuner.FTS.GridColumnStyles("INN").HeaderText)
        End Using
    End Sub

    <Fact>
    Public Sub Participants_DuplicateInnRefused()
        LogIn()
        ' The INN of seeded participant 1. The procedure answers with RC 40 and adds no second
        ' row.
        Dim rc As DataRow = Query("EXECUTE U_RESIDENTS_INSERT @NAMER = 'Двойник', @INN = '5036000001', @TYPE = '1', " &
            "@KEY_PRG = 'ABCDEFGHIJKLMNOPQRST', @USER_ID = 'USER1', @RESIDENT_ID = 0, @RC = 0").Rows(0)
        Assert.Equal(40, CInt(rc("RC")))
        Assert.Equal(1, Query("SELECT 1 FROM RESIDENTS WHERE INN = '5036000001'").Rows.Count)
    End Sub

    <Fact>
    Public Sub Participants_DeleteRefusedWhileAPaymentExists()
        LogIn()
        Using f As FrmTuner = OpenTuner(0)
            ' Participant 1 is made current before the payment row is added, so the delete button
            ' acts on it.
            gRESIDENT_ID = 1
            f.Load_Grid(f)
            ' A payment row that references participant 1 is enough for the delete to be refused.
            Query("INSERT INTO OPLATA (RESIDENT_ID) VALUES (1)")
            Try
                Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
                    f.btnDelBank.PerformClick()
                    Assert.Equal("Удаление невозможно, так как существуют Платежи для данного Участника ВЭД.", answer.Texts(1))
                End Using
            Finally
                ' The payment row is removed in Finally, so a failed assertion does not leave
                ' participant 1 undeletable for other tests.
                Query("DELETE FROM OPLATA WHERE RESIDENT_ID = 1")
            End Try
            Assert.Equal(1, Query("SELECT 1 FROM RESIDENTS WHERE RESIDENT_ID = 1").Rows.Count)
        End Using
    End Sub

    ' Under Mono each tab shows the designer's layout: every control lies inside its page.
    <Fact>
    Public Sub TabsHoldTheirControls()
        LogIn()
        Using f As FrmTuner = OpenTuner(0)
            For Each page As TabPage In f.tabTuner.TabPages
                For Each c As Control In page.Controls
                    ' Bounds is in the page's client coordinates, like ClientRectangle. The
                    ' message names the control and its bounds, so a failure shows which control
                    ' lies outside.
                    Assert.True(page.ClientRectangle.Contains(c.Bounds), c.Name & " " & c.Bounds.ToString())
                Next
            Next
        End Using
    End Sub

    ' ---- database connection, working folders, first-run dialog ----

    <Fact>
    Public Sub Connection_TestedWrittenAndReread()
        LogIn()
        Using f As FrmTuner = OpenTuner(1)
            ' The save is redirected to a file of the test folder, so the real SELNEZO.INI is
            ' never rewritten.
            gCCFEAINIFileName = WinPath("CONN.INI")
            ' File.Delete does not throw when the file is missing. Removing the file makes sure
            ' the values read back were written by this save.
            File.Delete(Path.Combine(Folder, "CONN.INI"))
            ' The fields take the values the working log-on already uses, so any connection check
            ' during the save succeeds.
            f.tbSQLServerName.Text = gSQLServerName
            f.tbDataBaseName.Text = gDataBaseName
            f.tbUserTmp_ID.Text = gSQLUserTmp_ID
            f.tbUserTmp_PW.Text = gSQLUserTmp_PW
            Using answer As New DialogAnswer(DialogResult.OK)
                f.btnSaveConnectBase.PerformClick()
                Assert.Equal("Параметры для соединения с базой данных сохранены.", answer.Texts(0))
            End Using
            ' The password is read back with the program's own GetPrivateIni under the CONNECTION
            ' section, the same key ReadCCFEAINI reads.
            Assert.Equal(gSQLUserTmp_PW, GetPrivateIni("CONNECTION", "UserTmp_PW", gCCFEAINIFileName))
            Assert.Equal(gSQLServerName, GetPrivateIni("CONNECTION", "SQLServerName", gCCFEAINIFileName))
            Assert.Equal("USER", gUserRole)
        End Using
    End Sub

    <Fact>
    Public Sub WorkingFolders_WrittenToSetPathWorkDir()
        LogIn()
        Using f As FrmTuner = OpenTuner(2)
            ' gCCFEASETFileName points into the test folder since LogIn, so deleting the file
            ' means ReadCCFEASET below reads only what this save wrote.
            File.Delete(Path.Combine(Folder, "SELNEZO.SET"))
            f.tbPathProtokol.Text = Folder
            ' One folder is left empty, yet the save still reports success.
            f.tbPathStream.Text = ""
            f.tbPathToBanks.Text = Folder
            f.tbPathTemp.Text = Path.GetTempPath()
            f.tbPathQuery.Text = Folder
            Using answer As New DialogAnswer(DialogResult.OK)
                f.btnSavePathDir.PerformClick()
                Assert.Equal("Информация сохранена.", answer.Texts(0))
            End Using
            Assert.Equal(0, ReadCCFEASET())
            Assert.Equal(Folder, gPathProtokol)
            Assert.Equal(Folder, gPathQuery)
            ' The expected value is trimmed, because the value read back is compared after the
            ' form's own handling of the field.
            Assert.Equal(Path.GetTempPath().Trim(), gPathTemp)
        End Using
    End Sub

    ' A folder chosen before, then the browse dialog cancelled: the field keeps what it held.
    <Fact>
    Public Sub WorkingFolders_BrowseCancelled_KeepsTheField()
        LogIn()
        Using f As FrmTuner = OpenTuner(2)
            ' The dialog's path differs from the field's. If the cancelled browse copied
            ' SelectedPath into the field, the field would change and the assertion would catch
            ' it.
            f.FolderBrowserDialog1.SelectedPath = Path.GetTempPath()
            f.tbPathProtokol.Text = Folder
            Using New DialogAnswer(DialogResult.Cancel)
                f.btnFindPathProtokol.PerformClick()
            End Using
            Assert.Equal(Folder, f.tbPathProtokol.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FrmConnection_CorrectedDatabaseName_IsTaken()
        LogIn()
        ' The server name and user values are copied before the read, because reading OLD.INI sets
        ' the same globals.
        Dim server As String = gSQLServerName, tmpId As String = gSQLUserTmp_ID, tmpPw As String = gSQLUserTmp_PW
        ' The file has a database name but no UserTmp_ID or UserTmp_PW. The read therefore asks a
        ' question and then opens FrmConnection.
        WriteIni("OLD.INI", "[CONNECTION]", "SQLServerName=" & server, "DataBaseName=VK_OLD")
        gCCFEAINIFileName = WinPath("OLD.INI")
        gDataBaseName = ""
        Dim fill As Action(Of Form) =
            Sub(dialog)
                Dim c As TUNER.FrmConnection = CType(dialog, TUNER.FrmConnection)
                c.tbDataBaseName.Text = "VK"
                c.tbUserTmp_ID.Text = tmpId
                c.tbUserTmp_PW.Text = tmpPw
                ' BeginInvoke lets Save and Exit run from the dialog's own message loop once it is
                ' shown. The save's message box is then answered by the third answer.
                c.BeginInvoke(Sub()
                                  c.btnSave.PerformClick()
                                  c.btnExit.PerformClick()
                              End Sub)
            End Sub
        ' The answers are consumed in order: Yes to the question about the missing keys, the fill
        ' action for FrmConnection, and OK for the saved message.
        Using answer As New DialogAnswer(DialogResult.Yes, fill, DialogResult.OK)
            Assert.Equal(0, ReadCCFEAINI())
        End Using
        ' The name corrected in the dialog is the one taken, not the VK_OLD the file held.
        Assert.Equal("VK", gDataBaseName)
    End Sub

    <Fact>
    Public Sub FrmConnection_FillsWhatTheIniLacks()
        LogIn()
        Dim server As String = gSQLServerName, tmpId As String = gSQLUserTmp_ID, tmpPw As String = gSQLUserTmp_PW
        ' Only the server name is in the file. Everything else comes from the dialog.
        WriteIni("FIRST.INI", "[CONNECTION]", "SQLServerName=" & server)
        gCCFEAINIFileName = WinPath("FIRST.INI")
        gDataBaseName = ""
        Dim fill As Action(Of Form) =
            Sub(dialog)
                Dim c As TUNER.FrmConnection = CType(dialog, TUNER.FrmConnection)
                c.tbDataBaseName.Text = "VK"
                c.tbUserTmp_ID.Text = tmpId
                c.tbUserTmp_PW.Text = tmpPw
                c.BeginInvoke(Sub()
                                  c.btnSave.PerformClick()
                                  c.btnExit.PerformClick()
                              End Sub)
            End Sub
        Using answer As New DialogAnswer(DialogResult.Yes, fill, DialogResult.OK)
            Assert.Equal(0, ReadCCFEAINI())
            ' The saved message is the third recorded text, after the question and the dialog.
            Assert.Equal("Параметры для соединения с базой данных сохранены.", answer.Texts(2))
        End Using
        Assert.Equal("VK", gDataBaseName)
        ' The password typed in the dialog has been written to FIRST.INI itself.
        Assert.Equal(tmpPw, GetPrivateIni("CONNECTION", "UserTmp_PW", gCCFEAINIFileName))
    End Sub

End Class
