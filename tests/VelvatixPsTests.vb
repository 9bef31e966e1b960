Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' VELVATIX's deal passports: the PS list and its filters, new PS through the kind question and the
''' card, 117-И brought to 138-И, delete and close, view and print, the PS reports and the global search.
''' The user is USER1 of db/00_base.sql, logged on as FrmPassword does. The tests begin behind the licence check:
''' FrmMain's participant combos hold participant 1 as Load_CmbResidents lists a participant whose key passed.
''' Each test makes its own bank, partner, contracts and PS (numbers unique to the run).
''' </summary>
Public Class VelvatixPsTests
    ''' <summary>
    ''' Shared across test instances: the logon and the creation of the bank and partner run only in
    ''' the first constructor. Every later test of the run reuses them.
    ''' </summary>
    Private Shared started As Boolean
    ''' <summary>
    ''' One generator serves both the bank registration numbers and the four-digit tail of PS
    ''' numbers.
    ''' </summary>
    Private Shared ReadOnly Rnd As New Random()
    ''' <summary>
    ''' Set once by the first constructor. NewContract and NewPs read them, so every contract and PS
    ''' of the run belongs to this bank and partner.
    ''' </summary>
    Private Shared bankId, partnerId As Integer
    ''' <summary>
    ''' FillNewCard picks the bank in the card's combo by this exact text, and NewPs stores it as
    ''' the issuing bank's name. It must therefore match the name the bank was inserted with.
    ''' </summary>
    Private Shared bankName As String

    Public Sub New()
        If Not started Then
            ' The settings file path is set before Logon runs.
            SetGlobal("gCCFEASETFileName", Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\SELNEZO.SET")
            ' Exec builds its connection from the server, database and login globals, so no
            ' statement can run before this logon.
            Logon("USER1", "user1", numbers:=True)
            ' A bank (registration number NNNN/0000) and a foreign partner of this run.
            Dim regn As String
            ' The insert's one-row result carries both the return code and the new key.
            Dim t As DataTable
            ' The registration number is a random value from 1000 to 9998 followed by "/0000",
            ' e.g. 4821/0000, named "Банк ПС 4821/0000". While the procedure answers RC 30,
            ' another number is drawn. The four-digit form matters later: the PS reports test
            ' reads the contract kind at character 20 of the PS number.
            Do
                regn = Rnd.Next(1000, 9999).ToString & "/0000"
                bankName = "Банк ПС " & regn
                ' @p1 fills both the name and the short name. @p2 is the full name.
                t = Exec("EXECUTE U_BANKS_INSERT @OGRNB = NULL, @REGNB = @p0, @NAMEB = @p1, @NAMEB_S = @p1, @NAMEB_F = @p2, " &
                         "@OKPOB = NULL, @BIK = NULL, @OKATO = NULL, @ADRES = NULL, @POST_ADRES = NULL, @BANK_ID = 0, @RC = 0",
                         regn, bankName, "Полное наименование " & bankName)
            Loop While CInt(t.Rows(0)("RC")) = 30
            bankId = CInt(t.Rows(0)("BANK_ID"))
            ' The partner name ends in eight hex characters of a new GUID, so names from different
            ' runs differ.
            t = Exec("EXECUTE U_IN_PART_INSERT @NAMEP = @p0, @KODS = '276', @INN = NULL, @ADRES = NULL, @TYPE = NULL, " &
                     "@PARTNER_ID = 0, @RC = 0", "Partner PS " & Guid.NewGuid().ToString("N").Substring(0, 8))
            partnerId = CInt(t.Rows(0)("PARTNER_ID"))
            ' The flag is raised only after both inserts have returned. If either throws, the next
            ' test's constructor tries the whole setup again.
            started = True
        End If
        ' As Load_CmbResidents fills them for a participant whose key passed the check.
        ChooseParticipant("Общество с ограниченной ответственностью ""Первый экспортёр""")
        ' Each test starts with this global naming the PS list window.
        SetGlobal("strLastMDIForm", "FrmListPS")
    End Sub

    ' ----------------------------------------------------------------------------------------------- helpers
    ' A statement run as the program runs its own, with the user's SQL login (@p0, @p1 ... take the values).
    Private Shared Function Exec(sql As String, ParamArray values() As Object) As DataTable
        ' A fresh connection string and connection are used per statement. The connection is
        ' closed when the Using block ends, even if Fill throws.
        Dim cs As String = "server=" & CStr(GetGlobal("gSQLServerName")) & ";database=" & CStr(GetGlobal("gDataBaseName")) &
                           ";uid=" & CStr(GetGlobal("gSQLUserName")) & ";pwd=" & CStr(GetGlobal("gSQLUserPassword"))
        Using con As New SqlConnection(cs)
            ' The whole statement, EXECUTE included, becomes the adapter's select text. The
            ' procedure's result set, such as RC and the new key, is read back as the rows of a
            ' table.
            Dim da As New SqlDataAdapter(sql, con)
            For i As Integer = 0 To values.Length - 1
                ' A value's position gives its parameter name, so the order of the values matters:
                ' in NewPs the twelfth value is @p11. A Nothing value is passed as DBNull, so an
                ' omitted optional argument reaches SQL as NULL. For example, NewPs without a
                ' closing date sends NULL for @p6.
                da.SelectCommand.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            Dim t As New DataTable
            ' Fill opens and closes the connection itself. A statement that returns no rows leaves
            ' the table empty, and callers reading Rows(0) then throw.
            da.Fill(t)
            Return t
        End Using
    End Function

    ' A contract of participant 1 with this run's partner (kind 1-4, 9 contract, 5-6 credit).
    Private Shared Function NewContract(kind As String, sum As Decimal, Optional ByRef nKontr As String = Nothing) As Integer
        ' The contract number is "K-PS-" plus ten hex characters of a GUID. It goes back through
        ' the ByRef argument because NewPs copies it into the PS row.
        nKontr = "K-PS-" & Guid.NewGuid().ToString("N").Substring(0, 10)
        ' Signing and end dates, currency 840 and participant 1 are fixed. Only the kind, number,
        ' partner and sum vary.
        Dim t As DataTable = Exec("EXECUTE U_DOGOVOR_INSERT @RESIDENT_ID = 1, @DOG_ID = 0, @VID_KONTR = @p0, @N_KONTR = @p1, " &
            "@D_KONTR = '20230510', @PARTNER_ID = @p2, @KVALK = '840', @SUMK = @p3, @D_END = '20301231', @USER_ID = 'USER1', @RC = 0",
            kind, nKontr, partnerId, sum)
        ' A refused insert fails the test here, before any window is opened.
        Assert.Equal(0, CInt(t.Rows(0)("RC")))
        Return CInt(t.Rows(0)("DOG_ID"))
    End Function

    ' A PS number part "YYMMnnnn" unique to the run for a PS signed in that month.
    Private Shared Function Number(d As Date) As String
        ' The month part comes from the date and the tail is 0000 to 9998. A PS signed in March
        ' 2011 with tail 427 gives "11030427".
        Return d.ToString("yyMM") & Rnd.Next(0, 9999).ToString("0000")
    End Function

    ' A PS of participant 1 at this run's bank, stored as the cards store it; its id.
    Private Shared Function NewPs(kind As String, priz138 As String, dPs As Date, sum As Decimal,
                                  Optional dClose As String = Nothing, Optional project As Boolean = False) As Integer
        Dim nKontr As String = Nothing
        Dim dog As Integer = NewContract(kind, sum, nKontr)
        ' The full number is the eight-character part, the bank's registration number read back
        ' from the database, the kind and "/1". An example is "11030427/4821/0000/1/1". The new-PS
        ' test expects a number the card saves to end the same way.
        Dim nPs As String = Number(dPs) & "/" & CStr(Exec("EXECUTE U_BANKS_SELECT_BY_ID @BANK_ID = @p0", bankId).Rows(0)("REGNB")) & "/" & kind & "/1"
        ' @p6 is the closing date as a yyyyMMdd string or NULL. @p7 is ground "7.1.1" only when a
        ' closing date is given. @p8 is "*" for a project PS. @p9 is the 138 sign: "0" for the
        ' 117-И PS of the tests and "1" for 138-И.
        Dim t As DataTable = Exec("EXECUTE U_PS_INSERT @RESIDENT_ID = 1, @PS_ID = 0, @DOG_ID = @p0, @DOG_NPP = 1, @BANK_ID = @p1, " &
            "@PARTNER_ID = @p2, @N_PS = @p3, @D_PS = @p4, @N_KONTR = @p11, @D_KONTR = '20230510', @KVALK = '840', @SUMK = @p5, " &
            "@D_END = '20301231', @D_CLOSE = @p6, @O_CLOSE = @p7, @PRIZ_PROJECT = @p8, @PRIZ_138 = @p9, @NAMER = 'ООО', " &
            "@INN = '5036000001', @NAMEB_OFORM = @p10, @USER_ID = 'USER1', @RC = 0",
            dog, bankId, partnerId, nPs, dPs, sum, dClose, If(dClose Is Nothing, Nothing, "7.1.1"), If(project, "*", Nothing),
            priz138, bankName, nKontr)
        ' RC must be 0 or the test stops here. The key comes from the same row.
        Assert.Equal(0, CInt(t.Rows(0)("RC")))
        Return CInt(t.Rows(0)("PS_ID"))
    End Function

    ''' <summary>
    ''' Returns Nothing when the procedure gives no row. The delete test uses this to prove the PS
    ''' is gone.
    ''' </summary>
    Private Shared Function PsRow(psId As Integer) As DataRow
        Dim t As DataTable = Exec("EXECUTE U_PS_SELECT_BY_ID @RESIDENT_ID = 1, @PS_ID = @p0", psId)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0))
    End Function

    ' The tab pages holding a control are shown, as a user opens them before filling it.
    Private Shared Sub ShowTab(control As Control)
        ' The walk starts at the control and goes up to the form. Every TabPage met is made the
        ' selected page of its own TabControl, so nested pages are all opened, innermost first.
        Dim c As Control = control
        Do While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        Loop
    End Sub

    ' A button on a tab page clicks only while its page is shown.
    Private Shared Sub Press(b As Button)
        ' A disabled button still does nothing after its page is shown.
        ShowTab(b)
        b.PerformClick()
    End Sub

    ' Runs a user's steps on a dialog once the answering timer's tick is over and no message box stands over the
    ' dialog (its Load may show some), so that the dialogs the steps open are answered too.
    Private Shared Sub Later(f As Form, steps As Action)
        ' The Tick handler runs on the UI thread, so it also fires while a modal dialog's message
        ' loop is running. The steps therefore run inside that loop, every 200 ms until the dialog
        ' is free.
        Dim wait As New Timer With {.Interval = 200}
        AddHandler wait.Tick,
            Sub()
                ' Forms opened after f follow it in the snapshot, so only those are checked for a
                ' visible modal box. With [main, list, card, box], Skip(3) finds the box and the
                ' tick returns to try again. If f is no longer open, IndexOf gives -1 and every
                ' open form is checked.
                Dim forms As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
                If forms.Skip(forms.IndexOf(f) + 1).Any(Function(o) o.Modal AndAlso o.Visible) Then Return
                ' The timer is stopped and disposed before the steps run, so they run once even
                ' when they open dialogs of their own, which keep this tick from returning.
                wait.Stop()
                wait.Dispose()
                steps()
            End Sub
        wait.Start()
    End Sub

    ' The PS list window as the menu Документы -> Паспорта сделок shows it, positioned on the PS.
    Private Shared Sub ShowList(psId As Integer)
        ' The list window is the one FrmMain keeps, so every test works on the same instance.
        VELVATIX.FrmMain.FFrmListPS.Show()
        ' Mono may raise the window's Closing when a dialog over it is shown (the window then hides itself and
        ' marks itself closed); its Activated handler takes the list state back so when the window returns.
        If VELVATIX.FrmListPS.intStateFrm >= 3 Then VELVATIX.FrmListPS.intStateFrm -= 3
        ' The grid is reloaded and positioned on the given PS. Filter asserts that follow read
        ' this reload.
        VELVATIX.FrmListPS.Load_Grid(psId)
    End Sub

    Private Shared Function Listed(psId As Integer) As Boolean
        ' Only the view's rows that pass its current filter are enumerated, so this answers
        ' whether the active filter shows the PS. The cast throws if the grid is bound to anything
        ' other than a DataView.
        Dim view As DataView = CType(VELVATIX.FrmListPS.FGrid.DataSource, DataView)
        Return view.Cast(Of DataRowView)().Any(Function(r) CInt(r("PS_ID")) = psId)
    End Function

    ' A grid's row whose column holds the value becomes the current row.
    Private Shared Sub SelectRow(grid As DataGrid, column As String, value As Object)
        ' This is the same currency manager the grid binds through, so list index i is grid row i.
        Dim cm As CurrencyManager = CType(grid.BindingContext(grid.DataSource, grid.DataMember), CurrencyManager)
        For i As Integer = 0 To cm.Count - 1
            ' The comparison uses Equals on boxed values, so the argument must have the column's
            ' type. An Integer 5 never equals a Decimal 5 cell.
            If CType(cm.List(i), DataRowView)(column).Equals(value) Then grid.CurrentRowIndex = i : Return
        Next
        ' For example, "DOG_ID = 17 is not in the grid" fails the test when the picker lacks the
        ' contract.
        Throw New Xunit.Sdk.XunitException(column & " = " & value.ToString & " is not in the grid")
    End Sub

    Private Shared Function MessageText(f As Form) As String
        ' The text is read from a private instance field by reflection. Forms without that field
        ' give Nothing, which User turns into an empty string before testing its start.
        Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field Is Nothing, Nothing, CStr(field.GetValue(f)))
    End Function

    ' A user answering every dialog of a PS job: the forms the test handles, then the kind question (contract
    ' kind 1, 138-И), the contract picker (the contract dogId), message boxes (OK; "No" to going on with more PS).
    ' The dialogs are disposed at the end, as the program leaves its closed dialogs to the finalizer.
    Private Class PsUser
        Implements IDisposable
        ''' <summary>
        ''' It collects the texts the user saw. Tests copy Texts inside the Using block, before
        ''' Dispose runs.
        ''' </summary>
        Public Answer As DialogAnswer
        ''' <summary>
        ''' Every form passed to the answer is recorded, message boxes included, so all of them can
        ''' be disposed in Dispose.
        ''' </summary>
        Public ReadOnly Dialogs As New List(Of Form)
        Public ReadOnly Property Texts As List(Of String)
            Get
                Return Answer.Texts
            End Get
        End Property
        ''' <summary>
        ''' The answer is disposed first, then each recorded form that is not already disposed.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Answer.Dispose()
            For Each f As Form In Dialogs
                If Not f.IsDisposed Then f.Dispose()
            Next
        End Sub
    End Class

    ''' <summary>
    ''' The handle function is asked first and returns True when it took the form, so a test can
    ''' replace any default answer. A test that takes the kind question or the picker must answer it
    ''' itself.
    ''' </summary>
    Private Shared Function User(handle As Func(Of Form, Boolean), Optional dogId As Integer = 0) As PsUser
        Dim u As New PsUser
        Dim answer As New Action(Of Form)(
            Sub(f)
                u.Dialogs.Add(f)
                If handle(f) Then Return
                If TypeOf f Is VELVATIX.FrmPS_Q Then
                    Dim kinds As ComboBox = Find(Of ComboBox)(f, "cmbKodContract")
                    ' FindString picks the first kind that begins with "1".
                    kinds.SelectedIndex = kinds.FindString("1")
                    Find(Of RadioButton)(f, "RadioBtn_138I").Checked = True
                    Later(f, Sub() Press(Find(Of Button)(f, "btnOK")))
                ElseIf TypeOf f Is VELVATIX.FrmFindBIK_SWIFT Then
                    ' Without a dogId the picker looks for DOG_ID 0 and fails. Only jobs that add
                    ' a PS, which open the picker, pass a contract.
                    SelectRow(Find(Of DataGrid)(f, "GridBIKandSWIFT"), "DOG_ID", dogId)
                    Later(f, Sub() Press(Find(Of Button)(f, "btnSelect")))
                ElseIf If(MessageText(f), "").StartsWith("Паспорт сделки добавлен") Then
                    f.DialogResult = DialogResult.No
                Else
                    ' Setting DialogResult on a form shown as a dialog closes it, so every other
                    ' box and question is accepted.
                    f.DialogResult = DialogResult.OK
                End If
            End Sub)
        ' All sixty entries are the one action, so the answer a dialog gets does not depend on
        ' which entry DialogAnswer uses.
        u.Answer = New DialogAnswer(Enumerable.Repeat(Of Object)(answer, 60).ToArray())
        Return u
    End Function

    ' The 138-И contract card of a new PS filled as a user fills it: the contract chosen, the bank, the PS number.
    Private Shared Sub FillNewCard(f As Form, nPs As String)
        ' This opens the contract picker, which User answers by choosing the test's contract,
        ' before the bank and number are set.
        Press(Find(Of Button)(f, "btnFindDOGOVOR"))
        Dim banks As ComboBox = Find(Of ComboBox)(f, "cmbBanks")
        ' The exact name chosen is this run's bank, which also gives the saved number its
        ' registration part.
        banks.SelectedIndex = banks.FindStringExact(bankName)
        ' Only the eight-character part is typed, e.g. "23050427".
        Find(Of TextBox)(f, "tbN_PS").Text = nPs
    End Sub


    ' A menu item of the PS list window (its context menu), clicked.
    Private Shared Sub ListMenu(name As String)
        ' The item is read through a non-public instance property of that name on the shared list
        ' window. A wrong name gives Nothing and the call throws.
        Dim item As PropertyInfo = GetType(VELVATIX.FrmListPS).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        CType(item.GetValue(VELVATIX.FrmMain.FFrmListPS), MenuItem).PerformClick()
    End Sub

    ' A menu item of the main window, clicked.
    Private Shared Sub MainMenu(main As VELVATIX.FrmMain, name As String)
        ' This works the same as ListMenu but on the main window instance passed in, which may be
        ' a fresh one.
        Dim item As PropertyInfo = GetType(VELVATIX.FrmMain).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance)
        CType(item.GetValue(main), MenuItem).PerformClick()
    End Sub

    ' The new-PS card as FrmPS_Q opens it for a 138-И contract PS: filled for the contract, then changed as the
    ' test wants, then saved. The messages the user saw.
    Private Shared Function SaveNewCard(dog As Integer, nPs As String, change As Action(Of Form)) As List(Of String)
        ' The card is filled first, so the change can override what the fill set. The bank test
        ' uses this to clear the bank after it was chosen.
        Using answer As PsUser = User(
            Function(f)
                If Not TypeOf f Is VELVATIX.FrmPS_Contract_138I Then Return False
                Later(f, Sub()
                             FillNewCard(f, nPs)
                             change(f)
                             Press(Find(Of Button)(f, "btnSave"))
                             ' The card is closed after the save, so no second card opens in this
                             ' job.
                             f.Close()
                         End Sub)
                Return True
            End Function, dog)
            ' The kind question is answered with kind 1 and 138-И by User's default, and the
            ' picker is answered with dog.
            VELVATIX.FrmMain.ButtonAddClick()
            Return answer.Texts
        End Using
    End Function

    ' ----------------------------------------------------------------------------------------------- jobs
    <Fact>
    Public Sub PsListShowsWhatEachFilterChooses()
        ' Each PS has its own sum, 101.11 to 104.44, so a sum range can pick exactly one of them.
        Dim open As Integer = NewPs("1", "1", Date.Today, 101.11D)
        Dim credit As Integer = NewPs("5", "1", Date.Today, 102.22D)
        ' This PS is closed by passing today's date as yyyyMMdd, which also sets ground 7.1.1.
        Dim closed As Integer = NewPs("3", "1", Date.Today, 103.33D, Date.Today.ToString("yyyyMMdd"))
        Dim project As Integer = NewPs("1", "1", Date.Today, 104.44D, project:=True)
        Using answer As PsUser = User(
            Function(f)
                If Not TypeOf f Is VELVATIX.FrmFilterPS Then Return False
                ' The extended filter: the contract sum range of one PS.
                Find(Of TextBox)(f, "txtSUMK_C").Text = "102,22"
                Find(Of TextBox)(f, "txtSUMK_PO").Text = "102,22"
                Later(f, Sub() Press(Find(Of Button)(f, "btnFilter")))
                Return True
            End Function)
        ShowList(open)
        ' This proves ShowList left the list positioned on the open PS before any filter runs.
        Assert.Equal(open, CInt(Run("VELVATIX.REFRESH", "GetCurPS_ID")))

        VELVATIX.FrmListPS.SetFiltrPS_Open()
        ' And and Or evaluate both sides, so every PS named in one assert is looked up.
        Assert.True(Listed(open) And Listed(credit))
        Assert.False(Listed(closed) Or Listed(project))
        VELVATIX.FrmListPS.SetFiltrPS_Close()
        Assert.True(Listed(closed))
        Assert.False(Listed(open) Or Listed(project))
        VELVATIX.FrmListPS.SetFiltrPS_Contract()
        Assert.True(Listed(open) And Listed(closed))
        Assert.False(Listed(credit))
        VELVATIX.FrmListPS.SetFiltrPS_Credit()
        Assert.True(Listed(credit))
        Assert.False(Listed(open))
        VELVATIX.FrmListPS.SetFiltrPS_Project()
        Assert.True(Listed(project))
        Assert.False(Listed(open))

        ' This opens FrmFilterPS, which the handler above fills and applies.
        VELVATIX.FrmListPS.SetFiltrPS_Enh()
        Assert.True(Listed(credit))
        Assert.False(Listed(open) Or Listed(closed))
        ' The caption shows the extended filter, not one of the quick filters.
        Assert.Equal(" фильтр -> Расширенный фильтр по ПС", VELVATIX.FrmListPS.FGrid.CaptionText)

        VELVATIX.FrmListPS.SetFiltrPS_All()
        Assert.True(Listed(open) And Listed(credit) And Listed(closed) And Listed(project))
        End Using
    End Sub

    ' A reload (Обновить, a filter, after add, edit or delete) keeps the list's table style: its key
    ' columns hidden, its own headers.
    <Fact>
    Public Sub PsListKeepsItsColumnsAfterAReload()
        ' SetFiltrPS_Open below is the reload whose result is checked.
        ShowList(NewPs("1", "1", Date.Today, 105.55D))
        VELVATIX.FrmListPS.SetFiltrPS_Open()
        Dim style As DataGridTableStyle = VELVATIX.FrmListPS.FTS
        ' The same style object stays attached under the name U_PS rather than being rebuilt.
        Assert.Same(style, VELVATIX.FrmListPS.FGrid.TableStyles("U_PS"))
        ' A zero width hides the key column.
        Assert.Equal(0, style.GridColumnStyles("RESIDENT_ID").Width)
        Assert.Equal("Номер" & vbCrLf & "Паспорта сделки", style.GridColumnStyles("N_PS").HeaderText)
    End Sub

    <Fact>
    Public Sub NewPsIsAddedThroughTheKindQuestionAndTheCardThenEditedWithItsGrids()
        ' The contract's sum is what the saved PS must carry as SUMK__DOG.
        Dim dog As Integer = NewContract("1", 777.77D)
        Dim nPs As String = Number(Date.Today)
        Dim texts As List(Of String)
        Using answer As PsUser = User(
            Function(f)
                If Not TypeOf f Is VELVATIX.FrmPS_Contract_138I Then Return False
                ' The card shows twice in this job: first as the new-PS card while Priz_ADD is
                ' True, then as the edit card opened by ButtonEditClick.
                If VELVATIX.FrmPS_Contract_138I.Priz_ADD Then
                    Later(f, Sub()
                                 FillNewCard(f, nPs)
                                 ' The card is not closed here. After the save, the question about
                                 ' more PS is answered No.
                                 Press(Find(Of Button)(f, "btnSave"))
                             End Sub)
                Else
                    ' The card of the new PS: a re-registration added in its grid, then the PS saved.
                    Later(f, Sub()
                                 ' The re-registration fields are filled before btnAddPS_MOD adds
                                 ' them to the grid. The PS is saved afterwards.
                                 Find(Of TextBox)(f, "tbN_PS_MOD").Text = "01"
                                 Find(Of TextBox)(f, "tbD_PS_MOD").Text = Date.Today.ToString("dd.MM.yyyy")
                                 Find(Of TextBox)(f, "tbN_DOC_PEREOF").Text = "ДС-1"
                                 Find(Of TextBox)(f, "tbD_SIGN_PEREOF").Text = Date.Today.ToString("dd.MM.yyyy")
                                 Find(Of TextBox)(f, "tbD_PRED_PEREOF").Text = Date.Today.ToString("dd.MM.yyyy")
                                 Press(Find(Of Button)(f, "btnAddPS_MOD"))
                                 Press(Find(Of Button)(f, "btnSave"))
                                 f.Close()
                             End Sub)
                End If
                Return True
            End Function, dog)
            ' The list window is shown and loaded before the add starts.
            ShowList(0)
            VELVATIX.FrmMain.ButtonAddClick()
            ' Single fails if the typed number part matches no PS, or more than one.
            Dim added As DataRow = Exec("EXECUTE U_PS_SELECT @RESIDENT_ID = 1").Select("N_PS LIKE '" & nPs & "%'").Single()
            Dim psId As Integer = CInt(added("PS_ID"))
            ' Here the expected number is the typed part plus "/" + this bank's registration +
            ' "/1/1", e.g. "23050427/4821/0000/1/1".
            Assert.Equal(nPs & "/" & CStr(PsRow(psId)("REGNB")) & "/1/1", CStr(added("N_PS")))
            Assert.Equal("1", CStr(added("PRIZ_138")))
            Assert.Equal(dog, CInt(added("DOG_ID")))
            Assert.Equal(bankId, CInt(added("BANK_ID")))
            Assert.Equal(777.77D, CDec(added("SUMK__DOG")))
            ' The list shows the new PS as the current one.
            Assert.Equal(psId, CInt(Run("VELVATIX.REFRESH", "GetCurPS_ID")))

            ' The edit card opens on the new PS because the list's current PS is the one just
            ' added.
            VELVATIX.FrmMain.ButtonEditClick()
            texts = answer.Texts
            ' Exactly one re-registration must exist, and it must be the one the card added.
            Dim mods As DataTable = Exec("EXECUTE U_PS_MOD_SELECT_FOR_GRID @RESIDENT_ID = 1, @PS_ID = @p0", psId)
            Assert.Equal("ДС-1", CStr(mods.Rows.Cast(Of DataRow)().Single()("N_DOC_PEREOF")))
            Assert.Equal("01", CStr(PsRow(psId)("N_PS_MOD")))
            Assert.Equal("1", CStr(PsRow(psId)("PRIZ_138")))
        End Using
        ' Both messages are checked only after the Using block, on the copy taken inside it.
        Assert.Contains("Информация добавлена.", texts)
        Assert.Contains("Паспорт сделки изменён.", texts)
    End Sub

    <Fact>
    Public Sub Ps117IsBroughtTo138InIts138Card()
        ' A 117-И PS: sign "0" and a fixed earlier signing date.
        Dim d117 As New Date(2011, 3, 15)
        Dim psId As Integer = NewPs("1", "0", d117, 250D)
        Dim texts As List(Of String)
        Using answer As PsUser = User(
            Function(f)
                If Not TypeOf f Is VELVATIX.FrmPS_Contract_138I Then Return False
                Later(f, Sub()
                             ' On a 117-И PS the card's save button reads "Привести".
                             Assert.Equal("Привести", Find(Of Button)(f, "btnSave").Text)
                             Press(Find(Of Button)(f, "btnSave"))
                             f.Close()
                         End Sub)
                Return True
            End Function)
            ShowList(psId)
            ' The confirmation question is answered OK by User's default.
            ListMenu("MnuPEREOF_138I")
            texts = answer.Texts
        End Using
        Assert.Contains("Вы действительно хотите привести ПС к форме по 138-И ?", texts)
        Assert.Contains("Паспорт сделки приведён к форме по 138-И.", texts)
        Assert.Equal("1", CStr(PsRow(psId)("PRIZ_138")))
        ' Bringing the PS to 138-И keeps its signing date.
        Assert.Equal(d117, CDate(PsRow(psId)("D_PS")))
        ' The list state is reloaded too, since the current PS now carries sign "1".
        Assert.Equal("1", CStr(Run("VELVATIX.REFRESH", "GetCurPS_PRIZ_138")))
    End Sub

    <Fact>
    Public Sub DeletedPsLeavesTheListWithItsPermits()
        Dim psId As Integer = NewPs("1", "1", Date.Today, 300D)
        ' A permit is attached so the delete must also remove the PS's dependent rows.
        Exec("EXECUTE U_RAZRESH_INSERT @RESIDENT_ID = 1, @PS_ID = @p0, @N_RAZR = 'Р-1', @D_RAZR = '20240105', @SUM_RAZR = 10, " &
             "@KODS = NULL, @VALK = '840', @D_END = '20241231', @USER_ID = 'USER1', @RAZR_ID = 0, @RC = 0", psId)
        Dim texts As List(Of String)
        Using answer As PsUser = User(Function(f) False)
            ShowList(psId)
            ' The confirmation is answered OK by default.
            VELVATIX.FrmMain.ButtonDeleteClick()
            texts = answer.Texts
        End Using
        Assert.Contains("Вы действительно хотите удалить Паспорт сделки?", texts)
        Assert.Contains("Изменения внесены в базу данных.", texts)
        Assert.Null(PsRow(psId))
        ' No permit of the PS is left after the delete.
        Assert.Equal(0, Exec("EXECUTE U_RAZRESH_SELECT @RESIDENT_ID = 1, @PS_ID = @p0", psId).Rows.Count)
        Assert.False(Listed(psId))
    End Sub

    <Fact>
    Public Sub DeleteIsRefusedWhilePaymentsExist()
        Dim psId As Integer = NewPs("1", "1", Date.Today, 310D)
        ' The payment makes the delete refuse.
        Dim t As DataTable = Exec("EXECUTE U_OPLATA_VBK_INSERT @RESIDENT_ID = 1, @PS_ID = @p0, @NPP_VBK = '1', @DIRECTION = '1', " &
            "@KODOP = '10100', @VALP = '840', @SUMP = 5, @VALK = '840', @SUMK = 5, @KODS = '276', @D_REFER = '20240115', " &
            "@PRIZ_138 = '1', @USER_ID = 'USER1', @TYPE = '1', @PRIZ_USE_CALC_FOR_DOG = '1', @OPL_VBK_ID = 0, @RC = 0", psId)
        ' The payment must be stored, or the refusal would prove nothing.
        Assert.Equal(0, CInt(t.Rows(0)("RC")))
        Dim texts As List(Of String)
        Using answer As PsUser = User(Function(f) False)
            ShowList(psId)
            VELVATIX.FrmMain.ButtonDeleteClick()
            texts = answer.Texts
        End Using
        Assert.Contains("ПС удалить нельзя, так как существуют платежи ВБК (переводной ПС).", texts)
        ' The PS survives, and it is still in the list.
        Assert.NotNull(PsRow(psId))
        Assert.True(Listed(psId))
    End Sub

    <Fact>
    Public Sub ClosingAPsSetsItsDateAndGround()
        ' Kind 3 with sign "1" is an open 138-И contract PS.
        Dim psId As Integer = NewPs("3", "1", Date.Today, 320D)
        Dim grounds As String = Nothing
        Using answer As PsUser = User(
            Function(f)
                If Not TypeOf f Is VELVATIX.FrmPS_Close Then Return False
                Dim ground As ComboBox = Find(Of ComboBox)(f, "cmbO_CLOSE")
                ' The grounds are captured as "a;b;…" before one is chosen, so their order can be
                ' checked after the job.
                grounds = String.Join(";", ground.Items.Cast(Of Object)())
                Find(Of TextBox)(f, "tbD_CLOSE").Text = Date.Today.ToString("dd.MM.yyyy")
                ' A ground other than the 7.1.1 NewPs would have set, so the save is seen to
                ' change it.
                ground.SelectedIndex = ground.FindStringExact("7.1.2")
                Later(f, Sub() Press(Find(Of Button)(f, "btnSave")))
                Return True
            End Function)
            ShowList(psId)
            ListMenu("MnuClose")
        End Using
        ' A 138-И PS closes on the grounds of 138-И.
        Assert.StartsWith("7.1.1;7.1.2", grounds)
        Assert.Equal(Date.Today, CDate(PsRow(psId)("D_CLOSE")))
        Assert.Equal("7.1.2", CStr(PsRow(psId)("O_CLOSE")))
    End Sub

    <Fact>
    Public Sub PsIsViewedFromTheListThroughTheReportViewer()
        Dim psId As Integer = NewPs("1", "1", Date.Today, 330D)
        Using answer As PsUser = User(Function(f) False)
            ShowList(psId)
            ' The main window's PS combo is positioned on the PS before the view item is clicked.
            Run("VELVATIX.FrmMain", "Position_InCmbPS", psId)
            ListMenu("MnuView")
        End Using
        ' The report window is found by its caption after the dialogs have been disposed.
        Dim window As Form = ReportWindow("Просмотр Паспорта сделки (контракты)")
        Try
            ' The viewer's text names the report and the parameter values it was given.
            Dim shown As String = VELVATIX.FrmReportViewer.Viewer.Text
            Assert.StartsWith("Report: PS_Contract_138I.rpt", shown)
            Assert.Contains("@PS_ID = " & psId, shown)
            Assert.Contains("@RESIDENT_ID = 1", shown)
        Finally
            ' This runs even when an assert fails, so the report window does not stay open for
            ' later tests.
            window.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PsReportsOpenFromTheReportsMenu()
        ' A fresh main window serves only to reach its menu items.
        Dim main As New VELVATIX.FrmMain
        Using answer As PsUser = User(
            Function(f)
                If TypeOf f Is VELVATIX.FrmOTCHET_PS Then
                    Dim kinds As ComboBox = Find(Of ComboBox)(f, "cmbKodContract")
                    ' FindString picks the first kind that begins with "3".
                    kinds.SelectedIndex = kinds.FindString("3")
                    Find(Of RadioButton)(f, "RadioBtnView").Checked = True
                    Later(f, Sub()
                                 Press(Find(Of Button)(f, "btnPrint"))
                                 f.Close()
                             End Sub)
                ElseIf TypeOf f Is VELVATIX.FrmPS_SALDO Then
                    Find(Of RadioButton)(f, "RadioBtnPrintWindow").Checked = True
                    Find(Of RadioButton)(f, "RadiobtnPol").Checked = True
                    Later(f, Sub()
                                 Press(Find(Of Button)(f, "btnPrint"))
                                 f.Close()
                             End Sub)
                Else
                    Return False
                End If
                Return True
            End Function)
            ' The list report and the saldo report are opened one after the other, each through
            ' its own dialog.
            MainMenu(main, "MnuRep_ListPS")
            MainMenu(main, "MnuRep_PS_SALDO")
        End Using
        Dim list As Form = ReportWindow("Список Паспортов сделок")
        Dim saldo As Form = ReportWindow("Сальдо расчётов по ПC (контракты)")
        Try
            Dim shown As String = Find(Of Control)(list, "CrystalReportViewer3").Text
            Assert.StartsWith("Report: PS_OTCHET.rpt", shown)
            ' Character 20 of a PS number is its kind. In "23050427/4821/0000/3/1", characters 1–8
            ' are the number part, 9 is "/", 10–18 are the registration, 19 is "/" and 20 is "3".
            Assert.Contains("Mid ({U_CRP_PS_SELECT_ALL;1.N_PS}, 20,1 ) = '3'", shown)
            shown = Find(Of Control)(saldo, "CrystalReportViewer3").Text
            Assert.StartsWith("Report: PS_SALDO.rpt", shown)
            ' With RadiobtnPol set, the saldo report's formula keeps positive saldos.
            Assert.Contains("{U_PS_LIST_SALDO;1.SUM_SALDO} > 0.00", shown)
        Finally
            list.Close()
            saldo.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GlobalSearchFindsThePsAndShowsItInTheList()
        Dim psId As Integer = NewPs("1", "1", Date.Today, 340D)
        Dim other As Integer = NewPs("1", "1", Date.Today, 341D)
        ' The search text is the eight-character number part alone.
        Dim nPs As String = CStr(PsRow(psId)("N_PS")).Substring(0, 8)
        ' The shared main window field is replaced by reflection with a fresh FrmMain.
        App.GetType("VELVATIX.VK", True).GetField("FFrmMain").SetValue(Nothing, New VELVATIX.FrmMain)
        Using answer As PsUser = User(
            Function(f)
                ' The dialog is matched by its type name, not by a type test.
                If f.GetType().Name <> "FrmFindPS" Then Return False
                Find(Of TextBox)(f, "tbN_PS").Text = nPs
                Later(f, Sub()
                             Press(Find(Of Button)(f, "btnFind"))
                             f.Close()
                         End Sub)
                Return True
            End Function)
            ' Both the list and the main window are made to stand on the other PS first, so the
            ' asserts below show the search moved them.
            ShowList(other)
            VELVATIX.FrmMain.Load_CmbPS(other)
            ListMenu("MnuFindG")
        End Using
        ' The main window's participant and PS stand on the PS found, and the list window was opened in it.
        Assert.Equal("1", VELVATIX.FrmMain.FCmbRESIDENT_ID.Text)
        Assert.Equal(psId.ToString, VELVATIX.FrmMain.FCmbPS_ID.Text)
        Assert.Equal(CStr(PsRow(psId)("N_PS")), VELVATIX.FrmMain.FCmbPS.Text)
        ' The list window is parented to the main window's own instance.
        Assert.Same(VELVATIX.FrmMain.Fmain, VELVATIX.FrmMain.FFrmListPS.MdiParent)
    End Sub

    <Fact>
    Public Sub CreditPsCardAddsALenderInItsGrid()
        Dim psId As Integer = NewPs("5", "1", Date.Today, 900D)
        ' The partner's name is read as the lender combo lists it.
        Dim partner As String = CStr(Exec("EXECUTE U_IN_PART_SELECT").Select("PARTNER_ID = " & partnerId)(0)("NAMEP"))
        Dim texts As List(Of String)
        Using answer As PsUser = User(
            Function(f)
                If Not TypeOf f Is VELVATIX.FrmPS_Credit_138I Then Return False
                Later(f, Sub()
                             Dim lender As ComboBox = Find(Of ComboBox)(f, "cmbInPartner")
                             ' The lender combo's tab is opened before choosing from it.
                             ShowTab(lender)
                             lender.SelectedIndex = lender.FindStringExact(partner)
                             Dim valk As ComboBox = Find(Of ComboBox)(f, "cmbVALK68")
                             valk.SelectedIndex = valk.FindStringExact("840")
                             Find(Of TextBox)(f, "tbSUMPZaim").Text = "600"
                             ' btnAdd68 adds the lender row straight away, without a save of the
                             ' whole card.
                             Press(Find(Of Button)(f, "btnAdd68"))
                             f.Close()
                         End Sub)
                Return True
            End Function)
            ShowList(psId)
            VELVATIX.FrmMain.ButtonEditClick()
            texts = answer.Texts
        End Using
        Assert.Contains("Коррекция Паспорта сделки (кредитный договор) по форме 138-И", texts)
        ' The leading spaces are part of the message, since texts are matched exactly.
        Assert.Contains("        Кредит (займ) добавлен.", texts)
        Dim lenders As DataRow = Exec("EXECUTE U_ZAIM_SELECT @RESIDENT_ID = 1, @PS_ID = @p0", psId).Rows.Cast(Of DataRow)().Single()
        Assert.Equal(partnerId, CInt(lenders("PARTNER_ID")))
        Assert.Equal("840", CStr(lenders("VALK")))
        Assert.Equal(600D, CDec(lenders("SUMP")))
    End Sub

    ' A repayment row of the credit card (117-И) with only its interest date and sum is added; the empty
    ' principal date is not compared with the PS signing date.
    <Fact>
    Public Sub CreditPsCardAddsAnInterestOnlyRepayment()
        ' Kind 5 with sign "0" opens FrmPS_Credit, the 117-И credit card.
        Dim psId As Integer = NewPs("5", "0", New Date(2011, 3, 15), 910D)
        Dim texts As List(Of String)
        Using answer As PsUser = User(
            Function(f)
                If Not TypeOf f Is VELVATIX.FrmPS_Credit Then Return False
                Later(f, Sub()
                             Dim dProc As TextBox = Find(Of TextBox)(f, "tbD_PROC")
                             ShowTab(dProc)
                             ' Only the interest date, sum and currency are filled. The principal
                             ' date is left empty.
                             dProc.Text = "15.04.2011"
                             Find(Of TextBox)(f, "tbSUM_PROC").Text = "50"
                             Dim valk As ComboBox = Find(Of ComboBox)(f, "cmbVALK64")
                             valk.SelectedIndex = valk.FindStringExact("840")
                             Press(Find(Of Button)(f, "btnAdd64"))
                             f.Close()
                         End Sub)
                Return True
            End Function)
            ShowList(psId)
            VELVATIX.FrmMain.ButtonEditClick()
            texts = answer.Texts
        End Using
        ' No message about the principal date may appear.
        Assert.DoesNotContain(texts, Function(t) t.StartsWith("Дата (в погашение основного долга)"))
        Assert.Contains("        Возврат добавлен.", texts)
        Dim row As DataRow = Exec("EXECUTE U_GRAF_VOZVR_SELECT @RESIDENT_ID = 1, @PS_ID = @p0", psId).Rows.Cast(Of DataRow)().Single()
        ' The stored row has no principal date.
        Assert.True(IsDBNull(row("D_VOZV")))
        Assert.Equal(50D, CDec(row("SUM_PROC")))
    End Sub

    ' A credit PS with no payments, certificates or bank documents yet moves to another bank in its card.
    <Fact>
    Public Sub CreditPsWithoutDocumentsMovesToAnotherBankInItsCard()
        Dim psId As Integer = NewPs("5", "1", Date.Today, 920D)
        Dim regn As String
        Dim t As DataTable
        Do
            ' Another bank is made with the same draw-and-retry as the constructor.
            regn = Rnd.Next(1000, 9999).ToString & "/0000"
            t = Exec("EXECUTE U_BANKS_INSERT @OGRNB = NULL, @REGNB = @p0, @NAMEB = @p1, @NAMEB_S = @p1, @NAMEB_F = @p1, " &
                     "@OKPOB = NULL, @BIK = NULL, @OKATO = NULL, @ADRES = NULL, @POST_ADRES = NULL, @BANK_ID = 0, @RC = 0",
                     regn, "Второй банк ПС " & regn)
        Loop While CInt(t.Rows(0)("RC")) = 30
        Dim otherBank As Integer = CInt(t.Rows(0)("BANK_ID"))
        Dim choosable As Boolean
        Dim texts As List(Of String)
        Using answer As PsUser = User(
            Function(f)
                If Not TypeOf f Is VELVATIX.FrmPS_Credit_138I Then Return False
                Later(f, Sub()
                             Dim banks As ComboBox = Find(Of ComboBox)(f, "cmbBanks")
                             ShowTab(banks)
                             ' The combo's state is recorded inside the tick and asserted after
                             ' the job, so a disabled combo fails the test cleanly instead of
                             ' inside the timer.
                             choosable = banks.Enabled
                             If choosable Then
                                 ' The bank is chosen by the exact name given to the second bank.
                                 banks.SelectedIndex = banks.FindStringExact("Второй банк ПС " & regn)
                                 Press(Find(Of Button)(f, "btnSave"))
                             End If
                             f.Close()
                         End Sub)
                Return True
            End Function)
            ShowList(psId)
            VELVATIX.FrmMain.ButtonEditClick()
            texts = answer.Texts
        End Using
        Assert.True(choosable)
        Assert.Contains("Паспорт сделки изменён.", texts)
        Assert.Equal(otherBank, CInt(PsRow(psId)("BANK_ID")))
    End Sub

    ' The card's re-registration grid: deleting the only re-registration blanks its fields, its note too, so the
    ' note of a re-registration no longer shown is not saved with the next one added.
    <Fact>
    Public Sub DeletingTheOnlyReRegistrationBlanksItsNote()
        Dim psId As Integer = NewPs("1", "1", Date.Today, 930D)
        ' The re-registration carries a note, so a note left behind after the delete would be
        ' visible.
        Exec("EXECUTE U_PS_MOD_INSERT @RESIDENT_ID = 1, @PS_ID = @p0, @N_PS_MOD = '01', @D_PS_MOD = @p1, @N_DOC_PEREOF = 'ДС-1', " &
             "@D_SIGN_PEREOF = @p1, @D_PRED_PEREOF = @p1, @PRIM = 'Старое примечание', @USER_ID = 'USER1', @MOD_ID = 0, @RC = 0",
             psId, Date.Today)
        Dim note As String = Nothing
        Dim texts As List(Of String)
        Using answer As PsUser = User(
            Function(f)
                If Not TypeOf f Is VELVATIX.FrmPS_Contract_138I Then Return False
                Later(f, Sub()
                             ' The delete is confirmed by User's default.
                             Press(Find(Of Button)(f, "btnDelPS_MOD"))
                             ' The note box is read right after the delete, before the card
                             ' closes.
                             note = Find(Of TextBox)(f, "tbPRIM_PS_MOD").Text
                             f.Close()
                         End Sub)
                Return True
            End Function)
            ShowList(psId)
            VELVATIX.FrmMain.ButtonEditClick()
            texts = answer.Texts
        End Using
        Assert.Contains("Информация удалена.", texts)
        Assert.Equal("", note)
    End Sub

    ' ----------------------------------------------------------------------------------------------- card checks
    <Fact>
    Public Sub CardRefusesAPsNumberInTheWrongFormat()
        ' The number is the current year plus month "13", e.g. "23130001". The change does
        ' nothing.
        Dim texts As List(Of String) = SaveNewCard(NewContract("1", 10D), Date.Today.ToString("yy") & "130001", Sub(f) Return)
        Assert.Contains("Некорректное значение месяца в номере Паспорта сделки.", texts)
        ' No added message appears, so nothing was saved.
        Assert.DoesNotContain(texts, Function(t) t.StartsWith("Паспорт сделки добавлен"))
    End Sub

    <Fact>
    Public Sub CardRefusesASigningDateAfterToday()
        Dim tomorrow As Date = Date.Today.AddDays(1)
        ' The number part and the signing date both take tomorrow's month, so only the date is at
        ' fault.
        Dim texts As List(Of String) = SaveNewCard(NewContract("1", 11D), Number(tomorrow),
            Sub(f) Find(Of TextBox)(f, "tbD_PS").Text = tomorrow.ToString("dd.MM.yyyy"))
        Assert.Contains("Дата подписания ПС должна быть не позже текущей даты.", texts)
        Assert.DoesNotContain(texts, Function(t) t.StartsWith("Паспорт сделки добавлен"))
    End Sub

    <Fact>
    Public Sub CardSaysWhyItRefusesASumThatIsNotANumber()
        Dim texts As List(Of String) = SaveNewCard(NewContract("1", 15D), Number(Date.Today),
            Sub(f) Find(Of TextBox)(f, "tbR3_G7").Text = "1,5,0")
        Assert.Contains("Некорректное значение суммы.", texts)
        Assert.DoesNotContain(texts, Function(t) t.StartsWith("Паспорт сделки добавлен"))
    End Sub

    <Fact>
    Public Sub CardRefusesAPsWithoutItsBank()
        Dim texts As List(Of String) = SaveNewCard(NewContract("1", 12D), Number(Date.Today),
            Sub(f) Find(Of ComboBox)(f, "cmbBanks").SelectedIndex = -1)
        Assert.Contains("Отсутствует Уполномоченный Банк.", texts)
        Assert.DoesNotContain(texts, Function(t) t.StartsWith("Паспорт сделки добавлен"))
    End Sub

    <Fact>
    Public Sub CardRefusesAPsNumberTakenByAnotherPs()
        ' The eight-character part of a stored PS's number. With the same bank chosen in the card,
        ' the full number would repeat.
        Dim taken As String = CStr(PsRow(NewPs("1", "1", Date.Today, 13D))("N_PS")).Substring(0, 8)
        Dim texts As List(Of String) = SaveNewCard(NewContract("1", 14D), taken, Sub(f) Return)
        Assert.Contains("Дублирование номера ПС.", texts)
        Assert.DoesNotContain(texts, Function(t) t.StartsWith("Паспорт сделки добавлен"))
    End Sub
End Class
