Imports System.Data.SqlClient
Imports ADMIN

''' <summary>
''' ADMIN.exe (001_ADMIN): the login, the users and the participants they may see, their SQL logins, the access
''' types with their menu permissions, and who has which type, through the program's own forms against the SQL
''' Server stand-in and the database from db/ (scripts/services.sh start).
''' </summary>
Public Class AdminTests
    Implements IDisposable

    ' The windows and dialogs a test opened, disposed after it, the dialogs first: under Mono a dialog left to the
    ' finalizer lays out the form that owned it on the finalizer thread, which can take the test run down.
    Private Shared ReadOnly opened As New List(Of Form)

    Public Sub Dispose() Implements IDisposable.Dispose
        For i As Integer = opened.Count - 1 To 0 Step -1
            opened(i).Dispose()
        Next
        opened.Clear()
    End Sub

    ' A user ID of this run: the tests leave their users behind, so each test makes its own.
    Private Shared Function NewId(ByVal prefix As String) As String
        Return prefix & (Environment.TickCount And &HFFFFFF).ToString()
    End Function

    ' Logs in as ADMIN.exe does: the login dialog (filled and confirmed), then AppMain's ReadCCFEAINI and
    ' CheckSecurity. Message boxes on the way get OK; their texts are added to texts.
    Private Shared Function LogIn(ByVal user As String, ByVal password As String, Optional ByVal texts As List(Of String) = Nothing) As Integer
        gCCFEAINIFileName = WindowsDirectory() & "\SELNEZO.INI"
        gCCFEASETFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\SELNEZO.SET"
        Dim fill As Action(Of Form) = Sub(f As Form)
                                          f.Controls("tbUserName").Text = user
                                          f.Controls("tbUserPassword").Text = password
                                          CType(f.Controls("btnGo"), Button).PerformClick()
                                      End Sub
        Using answer As New DialogAnswer(fill, DialogResult.OK)
            Assert.True(AskUser())
            Assert.Equal(user, gAppUserName)
            Assert.Equal(0, ReadCCFEAINI())
            Dim rc As Integer = CheckSecurity()
            If texts IsNot Nothing Then texts.AddRange(answer.Texts)
            If rc = 0 Then MakeConnectionString()
            Return rc
        End Using
    End Function

    Private Shared Sub LogInAdmin()
        Assert.Equal(0, LogIn("ADMIN", "admin"))
        Assert.Equal("ADMIN", gUserRole)
    End Sub

    ' An action on a dialog run from the dialog's own message loop, so that the message boxes it opens are answered.
    Private Shared Function Later(ByVal act As Action(Of Form)) As Action(Of Form)
        Return Sub(f As Form)
                   opened.Add(f)
                   f.BeginInvoke(New MethodInvoker(Sub() act(f)))
               End Sub
    End Function

    ' A statement under the logged-in user's SQL login (gConString no longer tells its password once opened).
    Private Shared Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Using cn As New SqlConnection("database=" & gDataBaseName & "; server=" & gSQLServerName & "; uid=" & gSQLUserName & "; pwd=" & gSQLUserPassword)
            Dim cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@P" & i, values(i))
            Next
            Dim t As New DataTable
            Call New SqlDataAdapter(cmd).Fill(t)
            Return t
        End Using
    End Function

    ' Администрирование > Изменение списка Пользователей, as the main window opens it.
    Private Shared Function OpenUsers() As FrmChange
        Dim main As New FrmUSER_ADM
        opened.Add(main)
        main.Show()
        main.mnuChange.PerformClick()
        Application.DoEvents()
        Dim frm As FrmChange = CType(main.MdiChildren(0), FrmChange)
        frm.Activate()
        Application.DoEvents()
        Return frm
    End Function

    ' Fills the form for a new user; role 0 ADMIN, 1 USER, 2 AUDIT.
    Private Shared Sub FillNewUser(ByVal frm As FrmChange, ByVal id As String, ByVal pw As String, ByVal confirm As String, ByVal role As Integer)
        frm.cmbUSER_ID.SelectedIndex = 0
        frm.cmbUSER_ID.Text = id
        frm.tbUSER_PW.Text = pw
        frm.tbUSER_PW_CONFIRM.Text = confirm
        frm.cmbROLE.SelectedIndex = role
        frm.tbFIO.Text = "Тестов Т.Т."
    End Sub

    Private Shared Function Ticks(ByVal grid As DataGrid) As List(Of Boolean)
        Dim result As New List(Of Boolean)
        For i As Integer = 0 To CType(grid.DataSource, DataSet).Tables(0).Rows.Count - 1
            result.Add(Convert.ToBoolean(grid.Item(i, 0)))
        Next
        Return result
    End Function

    ' Управление доступом, as the main window opens it (shown modeless here so that the test can drive it).
    Private Shared Function OpenAccessTypes() As FrmAccessTypeTuner
        Dim frm As New FrmAccessTypeTuner
        opened.Add(frm)
        Using New DialogAnswer(DialogResult.OK, DialogResult.OK)
            frm.Show()
            Application.DoEvents()
        End Using
        Return frm
    End Function

    ' "+" (add) in FrmAccessTypeTuner: the name, and the type to copy from (or Nothing).
    Private Shared Function AddType(ByVal frm As FrmAccessTypeTuner, ByVal name As String, ByVal basedOn As String, ByVal ParamArray more() As Object) As List(Of String)
        Dim fill As Action(Of Form) = Later(Sub(f As Form)
                                                Dim e As FrmAccessTypeEdit = CType(f, FrmAccessTypeEdit)
                                                e.tbNotes.Text = name
                                                If basedOn IsNot Nothing Then
                                                    e.cbCopy.Checked = True
                                                    e.cmbCopy.SelectedIndex = e.cmbCopy.FindStringExact(basedOn)
                                                End If
                                                e.btnOK.PerformClick()
                                                If e.Visible Then e.btnClose.PerformClick()
                                            End Sub)
        Dim answers As New List(Of Object) From {fill}
        answers.AddRange(more)
        Using answer As New DialogAnswer(answers.ToArray())
            frm.btnAdd.PerformClick()
            Return answer.Texts
        End Using
    End Function

    Private Shared Sub SelectType(ByVal frm As FrmAccessTypeTuner, ByVal name As String)
        frm.cmbAccessTypes.SelectedIndex = frm.cmbAccessTypes.FindStringExact(name)
        Assert.Equal(name, frm.cmbAccessTypes.Text)
    End Sub

    Private Shared Function TypeId(ByVal name As String) As Object
        For Each r As DataRow In Query("EXECUTE U_ACCESS_TYPES_SELECT @TYPE_ID = NULL").Rows
            If r("TYPE_NOTES").ToString() = name Then Return r("TYPE_ID")
        Next
        Return Nothing
    End Function

    Private Shared Function Withheld(ByVal name As String) As List(Of String)
        Dim names As New List(Of String)
        For Each r As DataRow In Query("EXECUTE U_ACCESS_TYPES_PARAMS_SELECT @TYPE_ID = @P0", TypeId(name)).Rows
            names.Add(Query("SELECT PARAM_NAME FROM ACCESS_PARAMS WHERE PARAM_ID = @P0", r("PARAM_ID")).Rows(0)(0).ToString())
        Next
        Return names
    End Function

    Private Shared Sub Uncheck(ByVal frm As FrmAccessTypeTuner, ByVal paramName As String)
        frm.treeMnu.FindNodeByTag(paramName).Checked = False
    End Sub

    ' Ticks the user's row on the tab "Пользователи".
    Private Shared Sub MarkUser(ByVal frm As FrmAccessTypeTuner, ByVal userId As String)
        frm.TabControlParams.SelectedTab = frm.tabUsers
        Dim col As Integer = frm.gridUsers.GetColNumberByName("USER_ID")
        For i As Integer = 0 To frm.gridUsers.RowsCount() - 1
            If frm.gridUsers(i, col).ToString() = userId Then
                frm.gridUsers(i, 0) = True
                Exit Sub
            End If
        Next
        Assert.True(False, userId & " is not in the list of users")
    End Sub

    Private Shared Function UserType(ByVal userId As String) As Object
        Return Query("EXECUTE U_ACCESS_TYPES_USERS_SELECT").Select("USER_ID = '" & userId & "'")(0)("TYPE_NOTES")
    End Function

    ' ---- log in ----

    <Fact>
    Public Sub LoginRefusesWrongPassword()
        Dim texts As New List(Of String)
        Assert.Equal(8, LogIn("ADMIN", "wrong", texts))
        Assert.StartsWith("Неверная учётная информация.", texts(1))
    End Sub

    <Fact>
    Public Sub LoginOfUserIsNoAdmin()
        Assert.Equal(0, LogIn("USER1", "user1"))
        ' AppMain shows FrmUSER_ADM only for this role; USER1 gets "Отказано в доступе".
        Assert.Equal("USER", gUserRole)
        LogInAdmin()
    End Sub

    ' ---- users: add, edit, block; the checks of FrmChange ----

    <Fact>
    Public Sub UserIsAddedEditedAndBlocked()
        LogInAdmin()
        Dim frm As FrmChange = OpenUsers()
        Dim id As String = NewId("A")
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK, DialogResult.OK)
            FillNewUser(frm, id, "pw1", "pw1", 0)
            frm.btnSave.PerformClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(0))
            Assert.Equal(id, frm.cmbUSER_ID.Text)
            Assert.Equal("Изменить", frm.btnSave.Text)

            frm.tbFIO.Text = "Тестов Т.Т. (изм.)"
            frm.btnSave.PerformClick()
            frm.ChBBLK.Checked = True
            frm.btnSave.PerformClick()
            Assert.Equal(3, answer.Texts.Count)
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(2))
        End Using
        Assert.False(frm.tbFIO.Enabled)
        Dim row As DataRow = Query("EXECUTE U_USERS_SELECT_BY_ID @USER_ID = @P0", id).Rows(0)
        Assert.Equal("Тестов Т.Т. (изм.)", row("NAME"))
        Assert.Equal("ADMIN", row("ROLE"))
        Assert.Equal("D", row("BLK_FLAG"))
        ' A blocked user no longer gets in.
        Assert.Equal(8, LogIn(id, "pw1"))
    End Sub

    ' FrmChange, widened by its AutoScaleBaseSize under Mono, lies inside the main window's MDI area.
    <Fact>
    Public Sub UsersFormOpensWithItsButtonsInTheMdiArea()
        LogInAdmin()
        Dim frm As FrmChange = OpenUsers()
        Dim area As Drawing.Rectangle = frm.Parent.RectangleToScreen(frm.Parent.ClientRectangle)
        For Each b As Button In New Button() {frm.btnSave, frm.btnSQLServer, frm.btnExit, frm.btnSelectAll, frm.btnUnSelectAll}
            Assert.True(area.Contains(b.RectangleToScreen(b.ClientRectangle)), b.Text)
        Next
    End Sub

    <Fact>
    Public Sub UserChecksRefuseEmptyIdMismatchAndDuplicate()
        LogInAdmin()
        Dim frm As FrmChange = OpenUsers()
        Dim id As String = NewId("D")
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.OK)
            FillNewUser(frm, "", "pw", "pw", 0)
            frm.btnSave.PerformClick()
            FillNewUser(frm, id, "pw", "other", 0)
            frm.btnSave.PerformClick()
            frm.tbUSER_PW_CONFIRM.Text = "pw"
            frm.btnSave.PerformClick()
            ' The same ID again (typed with a blank after it, so the list does not pick the user up).
            FillNewUser(frm, id & " ", "pw2", "pw2", 0)
            Assert.Equal("Добавить", frm.btnSave.Text)
            frm.btnSave.PerformClick()
            Assert.Equal(New String() {"Укажите идентификатор Пользователя.", "Пароль и подтвержденный пароль не совпадают.",
                                       "Изменения внесены в базу данных.",
                                       "Дублирование информации. Пользователь с таким идентификатором уже существует."}, answer.Texts.ToArray())
        End Using
        Assert.Equal("pw", Query("EXECUTE U_USERS_SELECT_BY_ID @USER_ID = @P0", id).Rows(0)("USER_PW"))
    End Sub

    ' The user list, dropped down, shows the users' IDs (Mono drew its rows blank at the designer's ItemHeight 13):
    ' dark text pixels in its first rows as the X server shows them.
    <Fact>
    Public Sub UserListDropsDownWithItsIdsDrawn()
        LogInAdmin()
        Dim combo As ComboBox = OpenUsers().cmbUSER_ID
        combo.DroppedDown = True
        For i As Integer = 1 To 10
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Next
        Dim r As Drawing.Rectangle = combo.RectangleToScreen(New Drawing.Rectangle(3, combo.Height + 3, combo.Width - 6, 30))
        Using shot As New Drawing.Bitmap(r.Width, r.Height), g As Drawing.Graphics = Drawing.Graphics.FromImage(shot)
            g.CopyFromScreen(r.Location, Drawing.Point.Empty, r.Size)
            combo.DroppedDown = False
            Assert.True(Enumerable.Range(0, r.Width * r.Height).Count(Function(i) shot.GetPixel(i Mod r.Width, i \ r.Width).GetBrightness() < 0.3) > 20)
        End Using
    End Sub

    ' ---- the participants a USER may see ----

    <Fact>
    Public Sub ParticipantsOfUserAreSelectedAllAndNone()
        LogInAdmin()
        Dim frm As FrmChange = OpenUsers()
        Dim id As String = NewId("U")
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK, DialogResult.OK)
            FillNewUser(frm, id, "pw", "pw", 1)
            Assert.True(frm.grdUSERS_BANKS.Visible)
            Dim count As Integer = Ticks(frm.grdUSERS_BANKS).Count
            Assert.True(count >= 2)
            frm.btnSelectAll.PerformClick()
            Assert.DoesNotContain(False, Ticks(frm.grdUSERS_BANKS))
            frm.btnUnSelectAll.PerformClick()
            Assert.DoesNotContain(True, Ticks(frm.grdUSERS_BANKS))
            frm.btnSave.PerformClick()
            Assert.Equal("Укажите Участника ВЭД, к информации которого допущен Пользователь.", answer.Texts(0))

            frm.btnSelectAll.PerformClick()
            frm.btnSave.PerformClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
            ' The saved user comes back with every participant ticked; then only the first one is kept.
            Assert.Equal(id, frm.cmbUSER_ID.Text)
            Assert.DoesNotContain(False, Ticks(frm.grdUSERS_BANKS))
            frm.btnUnSelectAll.PerformClick()
            frm.grdUSERS_BANKS.Item(0, 0) = True
            frm.btnSave.PerformClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(2))
        End Using
        Dim seen As Integer = 0
        For Each r As DataRow In Query("EXECUTE U_USERS_RESIDENTS_SELECT @USER_ID = @P0", id).Rows
            If CBool(r("FLAG_ACCESS")) Then seen += 1
        Next
        Assert.Equal(1, seen)
    End Sub

    ' ---- SQL login of a user ----

    <Fact>
    Public Sub UserIsMappedToSqlLogin()
        LogInAdmin()
        Dim frm As FrmChange = OpenUsers()
        Dim id As String = NewId("S")
        Dim shownLogin As String = Nothing
        Dim dialog As Action(Of Form) = Later(Sub(f As Form)
                                                  Dim s As FrmSQLServerAccess = CType(f, FrmSQLServerAccess)
                                                  shownLogin = s.tbSQL_ID.Text
                                                  s.tbSQL_ID.Text = "USERSQL3"
                                                  s.tbSQL_PW.Text = "bad"
                                                  s.tbSQL_PW_CONFIRM.Text = "bad"
                                                  s.btnCheckCon.PerformClick()
                                                  s.tbSQL_PW.Text = "usersql3"
                                                  s.tbSQL_PW_CONFIRM.Text = "usersql3"
                                                  s.btnCheckCon.PerformClick()
                                                  s.btnSave.PerformClick()
                                                  s.btnExit.PerformClick()
                                              End Sub)
        Using answer As New DialogAnswer(DialogResult.OK, dialog, DialogResult.OK, DialogResult.OK, DialogResult.OK)
            FillNewUser(frm, id, "pw", "pw", 0)
            frm.btnSave.PerformClick()
            frm.btnSQLServer.PerformClick()
            Assert.Equal("USERSQL1", shownLogin)
            Assert.StartsWith("Ошибка при проверке соединения с SQL Server", answer.Texts(2))
            Assert.Equal("Проверка соединения с SQL Server выполнена успешно.", answer.Texts(3))
            Assert.StartsWith("Установка соответствия Пользователя", answer.Texts(4))
        End Using
        ' The user now works under that login.
        Assert.Equal(0, LogIn(id, "pw"))
        Assert.Equal("USERSQL3", gSQLUserName)
        gConString.Open()
        gConString.Close()
        LogInAdmin()
    End Sub

    ' ---- access types: add, based on, rename, delete ----

    <Fact>
    Public Sub AccessTypeIsAddedCopiedRenamedAndDeleted()
        LogInAdmin()
        Dim frm As FrmAccessTypeTuner = OpenAccessTypes()
        Dim a As String = NewId("Тип А "), b As String = NewId("Тип Б ")
        Assert.Contains("Произведите настройку типа доступа", AddType(frm, a, Nothing, DialogResult.OK)(1))
        Assert.False(frm.cmbAccessTypes.Enabled)
        Uncheck(frm, "MnuRep")
        Using answer As New DialogAnswer(DialogResult.OK)
            frm.btnSave.PerformClick()
            Assert.Equal("Изменения сохранены.", answer.Texts(0))
        End Using
        Assert.True(frm.cmbAccessTypes.Enabled)
        Assert.Equal(New String() {"MnuRep"}, Withheld(a).ToArray())

        ' "Создать на основе": the new type starts with what the other withholds.
        AddType(frm, b, a, DialogResult.OK)
        Assert.False(frm.treeMnu.FindNodeByTag("MnuRep").Checked)
        Uncheck(frm, "MnuLR")
        Using answer As New DialogAnswer(DialogResult.OK)
            frm.btnSave.PerformClick()
        End Using
        Assert.Equal(New String() {"MnuRep", "MnuLR"}, Withheld(b).ToArray())

        ' Rename.
        Dim rename As Action(Of Form) = Later(Sub(f As Form)
                                                  CType(f, FrmAccessTypeEdit).tbNotes.Text = b & " изм."
                                                  CType(f, FrmAccessTypeEdit).btnOK.PerformClick()
                                              End Sub)
        Using answer As New DialogAnswer(rename, DialogResult.OK)
            frm.btnEdit.PerformClick()
            Assert.Equal("Название типа доступа изменено.", answer.Texts(1))
        End Using
        Assert.Equal(b & " изм.", frm.cmbAccessTypes.Text)
        Assert.NotNull(TypeId(b & " изм."))

        ' Delete both.
        For Each name As String In New String() {b & " изм.", a}
            SelectType(frm, name)
            Using answer As New DialogAnswer(DialogResult.Yes, DialogResult.OK)
                frm.btnDelete.PerformClick()
                Assert.Equal("Тип доступа удалён.", answer.Texts(1))
            End Using
            Assert.Null(TypeId(name))
        Next
    End Sub

    <Fact>
    Public Sub AccessTypeNameMustBeNew()
        LogInAdmin()
        Dim frm As FrmAccessTypeTuner = OpenAccessTypes()
        Dim a As String = NewId("Тип Н ")
        AddType(frm, a, Nothing, DialogResult.OK)
        Uncheck(frm, "MnuOb")
        Using New DialogAnswer(DialogResult.OK)
            frm.btnSave.PerformClick()
        End Using
        ' Adding a type of that name again, and renaming another type to it, are refused.
        Assert.Equal("Тип доступа с таким названием уже существует.", AddType(frm, a, Nothing, DialogResult.OK)(1))
        Assert.True(frm.cmbAccessTypes.Enabled)
        Dim c As String = NewId("Тип Н2 ")
        AddType(frm, c, Nothing, DialogResult.OK)
        Uncheck(frm, "MnuApp")
        Using New DialogAnswer(DialogResult.OK)
            frm.btnSave.PerformClick()
        End Using
        Dim rename As Action(Of Form) = Later(Sub(f As Form)
                                                  Dim e As FrmAccessTypeEdit = CType(f, FrmAccessTypeEdit)
                                                  e.tbNotes.Text = a
                                                  e.btnOK.PerformClick()
                                                  e.btnClose.PerformClick()
                                              End Sub)
        Using answer As New DialogAnswer(rename, DialogResult.OK)
            frm.btnEdit.PerformClick()
            Assert.Equal("Тип доступа с таким названием уже существует.", answer.Texts(1))
        End Using
        Assert.NotNull(TypeId(c))
        For Each name As String In New String() {a, c}
            SelectType(frm, name)
            Using New DialogAnswer(DialogResult.Yes, DialogResult.OK)
                frm.btnDelete.PerformClick()
            End Using
        Next
    End Sub

    ' Управление доступом from the main window's menu (with a type to show), left with "Выход": the main window works
    ' again, and so does the next form it opens.
    <Fact>
    Public Sub AccessTypesLeftReturnToAWorkingMainWindow()
        LogInAdmin()
        Dim id As Object = Query("EXECUTE U_ACCESS_TYPES_INSERT @TYPE_NOTES = @P0, @TYPE_ID = 0, @RC = 0", NewId("Тип В ")).Rows(0)("TYPE_ID")
        Dim main As New FrmUSER_ADM
        opened.Add(main)
        main.Show()
        Using New DialogAnswer(Later(Sub(f As Form) CType(f, FrmAccessTypeTuner).btnExit.PerformClick()))
            main.MnuDost.PerformClick()
        End Using
        Query("EXECUTE U_ACCESS_TYPES_DELETE @TYPE_ID = @P0, @TYPE_DEL = 1, @RC = 0", id)
        Assert.True(main.Enabled)
        main.mnuChange.PerformClick()
        Application.DoEvents()
        Assert.True(main.MdiChildren(0).Enabled)
    End Sub

    ' Under Mono each tab shows the designer's layout: every visible control lies inside its page.
    <Fact>
    Public Sub AccessTypesTabsHoldTheirControls()
        LogInAdmin()
        Dim frm As FrmAccessTypeTuner = OpenAccessTypes()
        For Each page As TabPage In frm.TabControlParams.TabPages
            frm.TabControlParams.SelectedTab = page
            For Each c As Control In page.Controls
                If c.Visible Then Assert.True(page.ClientRectangle.Contains(c.Bounds), c.Name & " " & c.Bounds.ToString())
            Next
        Next
    End Sub

    ' ---- menu permissions, with the check that no two types withhold the same ----

    <Fact>
    Public Sub MenuPermissionsAreSavedAndNotDuplicated()
        LogInAdmin()
        Dim frm As FrmAccessTypeTuner = OpenAccessTypes()
        Dim a As String = NewId("Тип П "), b As String = NewId("Тип П2 ")
        AddType(frm, a, Nothing, DialogResult.OK)
        ' Unchecking every child unchecks the parent: only the parent is stored.
        For Each child As TreeNode In frm.treeMnu.FindNodeByTag("MnuWindow").Nodes
            child.Checked = False
        Next
        Assert.False(frm.treeMnu.FindNodeByTag("MnuWindow").Checked)
        Uncheck(frm, "MnuBanks")
        Using New DialogAnswer(DialogResult.OK)
            frm.btnSave.PerformClick()
        End Using
        Assert.Equal(New String() {"MnuBanks", "MnuWindow"}, Withheld(a).ToArray())

        ' A copy withholding the same is refused ("Вернуть прежние настройки?" No keeps the edits).
        AddType(frm, b, a, DialogResult.OK)
        Using answer As New DialogAnswer(DialogResult.No)
            frm.btnSave.PerformClick()
            Assert.StartsWith("Тип доступа с заданными параметрами уже существует: " & vbCrLf & a, answer.Texts(0))
        End Using
        Assert.Null(TypeId(b))
        ' Checking a node again makes it different; now it is saved.
        frm.treeMnu.FindNodeByTag("MnuBanks").Checked = True
        Using answer As New DialogAnswer(DialogResult.OK)
            frm.btnSave.PerformClick()
            Assert.Equal("Изменения сохранены.", answer.Texts(0))
        End Using
        Assert.Equal(New String() {"MnuWindow"}, Withheld(b).ToArray())

        ' The stored permissions come back when the type is selected.
        SelectType(frm, a)
        Assert.False(frm.treeMnu.FindNodeByTag("MnuBanks").Checked)
        Assert.False(frm.treeMnu.FindNodeByTag("WindowCascade").Checked)
        Assert.True(frm.treeMnu.FindNodeByTag("MnuPS").Checked)
        For Each name As String In New String() {a, b}
            SelectType(frm, name)
            Using New DialogAnswer(DialogResult.Yes, DialogResult.OK)
                frm.btnDelete.PerformClick()
            End Using
        Next
    End Sub

    ' ---- access types of users ----

    <Fact>
    Public Sub AccessTypeIsAssignedWithdrawnAndGuardedOnDelete()
        LogInAdmin()
        Dim frm As FrmAccessTypeTuner = OpenAccessTypes()
        Dim a As String = NewId("Тип Р ")
        AddType(frm, a, Nothing, DialogResult.OK)
        Uncheck(frm, "MnuServis")
        Using New DialogAnswer(DialogResult.OK)
            frm.btnSave.PerformClick()
        End Using

        Using answer As New DialogAnswer(DialogResult.OK)
            frm.TabControlParams.SelectedTab = frm.tabUsers
            frm.btnSave_Users.PerformClick()
            Assert.Equal("Не выбран ни один пользователь.", answer.Texts(0))
        End Using
        MarkUser(frm, "AUDIT1")
        Using answer As New DialogAnswer(DialogResult.Yes, DialogResult.OK)
            frm.btnSave_Users.PerformClick()
            Assert.Contains("Успешно обработано     " & vbTab & ": 1", answer.Texts(1))
        End Using
        Assert.Equal(a, UserType("AUDIT1"))

        MarkUser(frm, "AUDIT1")
        Using New DialogAnswer(DialogResult.Yes, DialogResult.OK)
            frm.btnDel_Users.PerformClick()
        End Using
        Assert.Equal(DBNull.Value, UserType("AUDIT1"))

        ' A type that users have is deleted only after "Продолжить удаление?" Yes, and they lose it.
        MarkUser(frm, "AUDIT1")
        Using New DialogAnswer(DialogResult.Yes, DialogResult.OK)
            frm.btnSave_Users.PerformClick()
        End Using
        frm.TabControlParams.SelectedTab = frm.tabMnu
        SelectType(frm, a)
        Using answer As New DialogAnswer(DialogResult.Yes, DialogResult.No)
            frm.btnDelete.PerformClick()
            Assert.Equal("Данный тип доступа присвоен пользователям. Продолжить удаление?", answer.Texts(1))
        End Using
        Assert.NotNull(TypeId(a))
        Using answer As New DialogAnswer(DialogResult.Yes, DialogResult.Yes, DialogResult.OK)
            frm.btnDelete.PerformClick()
            Assert.Equal("Тип доступа удалён.", answer.Texts(2))
        End Using
        Assert.Null(TypeId(a))
        Assert.Equal(DBNull.Value, UserType("AUDIT1"))
    End Sub

    ' ---- about ----

    <Fact>
    Public Sub AboutShowsProgramAndDatabase()
        LogInAdmin()
        Dim main As New FrmUSER_ADM
        opened.Add(main)
        main.Show()
        Dim shown As String = Nothing
        Using New DialogAnswer(CType(Sub(f As Form)
                                         opened.Add(f)
                                         shown = CType(f, FrmAboutProgramm).lblAbout.Text
                                         CType(f, FrmAboutProgramm).btnOK.PerformClick()
                                     End Sub, Action(Of Form)))
            main.mnuAbout.PerformClick()
        End Using
        Assert.Contains("База данных: VK", shown)
    End Sub

End Class
