Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection

''' <summary>
''' VELVATIX's payments: the list FrmOplata with its filters, legend, grid settings and totals, the card
''' FrmOplataD (add, edit, copy, delete) with its checks, the transfer into certificates, the payment-form and
''' operation-code settings and the payment reports, against db/54_payments.sql. The user is USER1. The tests start
''' behind the licence check: FrmMain's participant combos get participant 1 the way Load_CmbResidents fills them
''' after a passed check; the PS the payments belong to is made here as the PS card would write it.
''' </summary>
Public Class VelvatixPaymentsTests
    Implements IDisposable

    ''' <summary>
    ''' Shared across the instances the test runner creates for each test, so the logon and the main
    ''' window happen once and every later test reuses that window and its globals.
    ''' </summary>
    Private Shared main As VELVATIX.FrmMain
    ' Contract PS of participant 1 (kind 1 at the 20th character), signed 10.01.2024, 1000 USD.
    Private Const PS_ID As Integer = 1601
    ''' <summary>
    ''' In the 20th character this number carries 1, the character the contract-kind filters test;
    ''' the credit PS made by AddCreditPs carries 5 there instead.
    ''' </summary>
    Private Const N_PS As String = "24010016/1481/0000/1/1"

    ''' <summary>
    ''' Runs before every test. Only the first run logs on; the rest only reset the role, clear
    ''' leftovers and remake the PS.
    ''' </summary>
    Public Sub New()
        If main Is Nothing Then
            ' A new settings file name for each run, so the payment-form settings one test writes
            ' start from a fresh file and do not meet those of another run.
            Logon("USER1", "user1", Path.Combine(Path.GetTempPath(), "velvatix_pay_" & Guid.NewGuid().ToString("N") & ".SET"), numbers:=True)
            main = ShowMain()
        End If
        ' Reset for each test because the globals outlive a test through the shared main window.
        SetGlobal("gUserRole", "USER")
        ' Clearing first lets the inserts below start from no rows left by a run that stopped
        ' before its own Dispose.
        Dispose()
        ' The contract takes PS_ID as its DOG_ID, so one id ties contract and PS together, and
        ' Dispose removes the contract by that same id.
        Query("INSERT INTO DOGOVOR (RESIDENT_ID, DOG_ID, DOG_NPP, VID_KONTR, N_KONTR, D_KONTR, PARTNER_ID, KVALK, SUMK, D_END) " &
              "VALUES (1, @P0, 1, '1', 'К-16/2024', '2024-01-05', 1, '840', 1000, '2026-12-31')", PS_ID)
        ' @P0 stands twice, for PS_ID and for DOG_ID, and points the PS at the contract inserted
        ' just above; D_PS 10.01.2024 is the date the date-check test compares against.
        Query("INSERT INTO PS (RESIDENT_ID, PS_ID, DOG_ID, DOG_NPP, N_PS, D_PS, PRIZ_138, KVALK, SUMK, BANK_ID, PARTNER_ID, D_END) " &
              "VALUES (1, @P0, @P0, 1, @P1, '2024-01-10', '1', '840', 1000, 1, 1, '2026-12-31')", PS_ID, N_PS)
        ' No answers are queued here, so this only covers any dialog that picking the participant
        ' and loading the PS combo may open.
        Using answer As New DialogAnswer()
            ChooseParticipant()
            ' Makes the test's PS the current one, which is why a new card shows N_PS in its PS
            ' combo and why the current-PS filter keeps only payments under PS_ID.
            VELVATIX.FrmMain.Load_CmbPS(PS_ID)
        End Using
    End Sub

    ' What a test made goes with it: the payments of participant 1, their distributions, the certificates under the
    ' test's PS, the PS and their contract.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Rows that refer to payments go before the payments, and certificates and PS go before
        ' the contract. The range PS_ID to PS_ID + 2 also takes the credit PS (PS_ID + 1) and the
        ' rouble PS (PS_ID + 2) that some tests add.
        Query("DELETE FROM OPLATA_SPR_CONFIRM WHERE RESIDENT_ID = 1")
        Query("DELETE FROM OPLATA_OPLATA WHERE RESIDENT_ID = 1")
        Query("DELETE FROM OPLATA WHERE RESIDENT_ID = 1")
        Query("DELETE FROM SPR_VAL_OPR WHERE RESIDENT_ID = 1 AND PS_ID BETWEEN @P0 AND @P0 + 2", PS_ID)
        Query("DELETE FROM SPR_RUB WHERE RESIDENT_ID = 1 AND PS_ID BETWEEN @P0 AND @P0 + 2", PS_ID)
        Query("DELETE FROM PS WHERE RESIDENT_ID = 1 AND PS_ID BETWEEN @P0 AND @P0 + 2", PS_ID)
        Query("DELETE FROM DOGOVOR WHERE RESIDENT_ID = 1 AND DOG_ID = @P0", PS_ID)
    End Sub

    ''' <summary>
    ''' Each call builds its connection from the application's own login globals, so the tests read
    ''' and write the same database as the program. It returns any rows the statement yields, and an
    ''' empty table when it yields none.
    ''' </summary>
    Private Shared Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Using cn As New SqlConnection("database=" & CStr(GetGlobal("gDataBaseName")) & "; server=" & CStr(GetGlobal("gSQLServerName")) &
                                      "; uid=" & CStr(GetGlobal("gSQLUserName")) & "; pwd=" & CStr(GetGlobal("gSQLUserPassword")))
            ' The values bind by position: the first is @P0, the second @P1, and so on. One name
            ' may stand several times in the SQL.
            Dim cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@P" & i, values(i))
            Next
            Dim t As New DataTable
            ' The adapter opens the closed connection for the fill and closes it afterwards, so
            ' the connection needs no explicit Open.
            Call New SqlDataAdapter(cmd).Fill(t)
            Return t
        End Using
    End Function

    ' Presses a button after the answering timer's tick is over, so that the dialogs it opens are answered too.
    Private Shared Sub Click(f As Form, name As String)
        Dim b As Button = Find(Of Button)(f, name)
        ' BeginInvoke only queues the press on the form's thread, so Click returns before the
        ' button is pressed.
        f.BeginInvoke(New Action(Sub() Press(b)))
    End Sub

    ' A button on a tab page clicks only while its page is shown, as for a user.
    Private Shared Sub Press(b As Button)
        ' Every TabPage above the button is brought to the front of its own TabControl, nested
        ' ones included. A button on an inner page of a hidden outer page would otherwise stay
        ' unshown.
        Dim c As Control = b
        Do While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        Loop
        b.PerformClick()
    End Sub

    ' The payments list, opened from FrmMain's Документы → Платежи; it is then the active list.
    Private Shared Function ShowList() As VELVATIX.FrmOplata
        ' DoEvents lets the list that the menu opened finish loading before the tests read
        ' FFrmOplata and its grid.
        Menu(main, "MnuOplata").PerformClick()
        Application.DoEvents()
        ' The last active MDI form is what FrmMain's toolbar commands act on. Setting it here
        ' sends ButtonAddClick, ButtonEditClick and the others to the payments list.
        SetGlobal("strLastMDIForm", "FrmOplata")
        ' Shown before, the list keeps its rows: its Фильтр → Все reloads them.
        Menu(VELVATIX.FrmMain.FFrmOplata, "MnuFiltr_All").PerformClick()
        Return VELVATIX.FrmMain.FFrmOplata
    End Function

    ' Answers the card's search in a list (FrmFindInCmb, shown again after each search until closed): looks for the
    ' text once, then closes the search.
    Private Shared Function SearchFor(text As String) As Action(Of Form)
        ' The handler keeps a reference to itself in again, so it can detach itself on the first
        ' re-show and the exit button is pressed only once.
        Return Later(Sub(f)
                         Dim again As EventHandler = Nothing
                         again = Sub(sender, e)
                                     ' VisibleChanged fires on hiding as well as on showing; only
                                     ' the search form coming back matters.
                                     If Not f.Visible Then Return
                                     RemoveHandler f.VisibleChanged, again
                                     ' Queued rather than pressed at once, so the exit button is
                                     ' pressed after the form has finished showing again.
                                     f.BeginInvoke(New MethodInvoker(Sub() Press(Find(Of Button)(f, "btnExit"))))
                                 End Sub
                         AddHandler f.VisibleChanged, again
                         Find(Of TextBox)(f, "tbFindText").Text = text
                         ' Searching downward finds the first list item holding the text; the
                         ' search form then hides and shows again, which fires the handler above.
                         Press(Find(Of Button)(f, "btnFindDown"))
                     End Sub)
    End Function

    ' TSGrids' switch between the user's and the default column layout of the payments grid.
    Private Shared Function GridFlagUser() As Boolean
        ' The field is Shared, so it is read with a Nothing target. Passing True to GetType makes
        ' a missing type throw instead of returning Nothing.
        Return CBool(App.GetType("VELVATIX.TSGrids", True).GetField("gGridFrmOplata_Flag_User").GetValue(Nothing))
    End Function

    ' The ids of the rows the list shows, in its order.
    Private Shared Function Ids() As List(Of Integer)
        ' The ids come from the grid's DataView, so the current filter and sort are already
        ' applied, exactly as the user sees them.
        Dim v As DataView = CType(VELVATIX.FrmOplata.FGrid.DataSource, DataView)
        Return v.Cast(Of DataRowView)().Select(Function(r) CInt(r("OPL_ID"))).ToList()
    End Function

    ' Makes the payment the list's current row, as a click on it does.
    Private Shared Sub GoRow(id As Integer)
        ' The id must be among the shown rows; this sets the grid's current row to that id's place
        ' in Ids().
        VELVATIX.FrmOplata.FGrid.CurrentRowIndex = Ids().IndexOf(id)
    End Sub

    ' A payment as the card writes it (U_OPLATA_INSERT), for the lists and checks to work on.
    Private Shared Function AddPayment(npp As Integer, psId As Object, direction As String, valk As String, sumk As Decimal,
                                       dRefer As String, Optional priz138 As String = "1", Optional schet As Integer = 1) As Integer
        ' One call fills several columns from each value. @P0 (npp) gives NPP, N_PLAT and N_REFER.
        ' @P3 gives both SUMP and SUMK. @P6 gives both D_REFER and D_PLAT as a yyyymmdd string.
        ' valk is bound twice, so payment and contract currency match, and KKURS 1 keeps the two
        ' sums equal.
        Dim t As DataTable = Query("EXECUTE U_OPLATA_INSERT @RESIDENT_ID = 1, @NPP = @P0, @DIRECTION = @P1, @BANK_ID = 1, @SCHET_ID = @P8, " &
                                   "@KODOP = '10100', @KODS = '276', @VALP = @P2, @SUMP = @P3, @VALK = @P4, @SUMK = @P3, @KKURS = 1, @PS_ID = @P5, " &
                                   "@D_REFER = @P6, @D_PLAT = @P6, @N_PLAT = @P0, @N_REFER = @P0, @PRIZ_138 = @P7, @USER_ID = 'USER1', @OPL_ID = 0, @RC = 0",
                                   npp, direction, valk, sumk, valk, If(psId, DBNull.Value), dRefer, priz138, schet)
        ' RC 0 is what the tests take as success; the new payment's id is read from the same
        ' result row.
        Assert.Equal(0, CInt(t.Rows(0)("RC")))
        Return CInt(t.Rows(0)("OPL_ID"))
    End Function

    ' The card's main fields, as a user fills a payment of 100 USD credited to account 1 under the current PS.
    Private Shared Sub FillCard(f As Form, sum As String, dRefer As String)
        Find(Of ComboBox)(f, "cmbDIRECTION").SelectedIndex = 0
        Dim schet As ComboBox = Find(Of ComboBox)(f, "cmbNumSchet")
        ' FindString matches by prefix, and this account number is the one the picker test expects
        ' to come back as SCHET_ID 1.
        schet.SelectedIndex = schet.FindString("40702840400000000001")
        Find(Of ComboBox)(f, "cmbKODOP").Text = "10100"
        Find(Of ComboBox)(f, "cmbVALP").Text = "840"
        Find(Of TextBox)(f, "tbSUMP").Text = sum
        Find(Of ComboBox)(f, "cmbVALK").Text = "840"
        Find(Of TextBox)(f, "tbSUMK").Text = sum
        Find(Of TextBox)(f, "tbKKURS").Text = "1"
        ' The card's date box takes the day.month.year form, so "01.02.2024" is stored as 1
        ' February 2024.
        Find(Of TextBox)(f, "tbD_REFER").Text = dRefer
        Find(Of ComboBox)(f, "cmbCountry").Text = "276"
    End Sub

    ' Fills the card, presses its save button, then closes it (the answers after this one go to the boxes it opens).
    Private Shared Function Save(fill As Action(Of Form)) As Action(Of Form)
        Return Later(Sub(f)
                         fill(f)
                         ' The card's save message is one of the queued answers, so pressing comes
                         ' before Close and the confirmation is already answered when the card
                         ' closes.
                         Press(Find(Of Button)(f, "BtnAdd"))
                         f.Close()
                     End Sub)
    End Function

    Private Shared Function Payments() As DataTable
        ' Ordered by OPL_ID, so Rows(0) is the payment added first.
        Return Query("SELECT * FROM OPLATA WHERE RESIDENT_ID = 1 ORDER BY OPL_ID")
    End Function

    <Fact>
    Public Sub PaymentIsAddedInItsCardAndListed()
        ShowList()
        ' The constructor's Dispose removed every payment of participant 1, so the list starts
        ' empty.
        Assert.Equal(0, VELVATIX.FrmOplata.intFGridRowCount)
        Dim shownNpp As String = Nothing
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  ' Read before filling, so this is the number the
                                                  ' card offers on its own; with no payment yet it is
                                                  ' expected to be 1.
                                                  shownNpp = Find(Of TextBox)(f, "tbNPP").Text
                                                  Assert.Equal(N_PS, Find(Of ComboBox)(f, "cmbPS").Text)
                                                  FillCard(f, "100.00", "01.02.2024")
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            ' The last recorded text is the save confirmation, answered by the queued OK.
            Assert.Equal("Платёж добавлен в базу данных.", answer.Texts.Last())
        End Using
        Assert.Equal("1", shownNpp)
        Dim t As DataTable = Payments()
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(PS_ID, CInt(t.Rows(0)("PS_ID")))
        Assert.Equal(100D, CDec(t.Rows(0)("SUMK")))
        Assert.Equal("1", t.Rows(0)("PRIZ_138"))
        Assert.Equal(New Date(2024, 2, 1), CDate(t.Rows(0)("D_REFER")))
        ' The list refreshes after the save and shows exactly the new payment.
        Assert.Equal({CInt(t.Rows(0)("OPL_ID"))}, Ids())
    End Sub

    ' Tabbing through the card's PS field unchanged keeps the operation code and the advance term chosen under that PS.
    <Fact>
    Public Sub CodeAndTermStayWhenThePsIsLeftUnchanged()
        ShowList()
        Dim shown As String() = Nothing
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Dim kodop As ComboBox = Find(Of ComboBox)(f, "cmbKODOP")
                                                   ' FindStringExact is used so that 11100 and not a
                                                   ' longer code sharing its prefix is chosen.
                                                   kodop.SelectedIndex = kodop.FindStringExact("11100")
                                                   Find(Of ComboBox)(f, "cmbKONTR_SROK").Text = "0030"
                                                   Dim ps As ComboBox = Find(Of ComboBox)(f, "cmbPS")
                                                   ps.Focus()
                                                   ' Moving the focus out of cmbPS without changing it
                                                   ' runs whatever the card does when the PS field is
                                                   ' left; the values are read afterwards.
                                                   f.SelectNextControl(ps, True, True, True, True)
                                                   shown = {kodop.Text, Find(Of ComboBox)(f, "cmbKONTR_SROK").Text}
                                                   ' Closed without saving, so this test writes no
                                                   ' payment.
                                                   f.Close()
                                               End Sub))
            VELVATIX.FrmMain.ButtonAddClick()
        End Using
        Assert.Equal({"11100", "0030"}, shown)
    End Sub

    ' Another PS of participant 1 at bank 1, under the same contract.
    Private Shared Sub AddPs(id As Integer, nps As String, dps As String, priz138 As String, Optional valk As String = "840")
        ' Deleting first lets the same id be added again within one test, or after an earlier run,
        ' without meeting an old row.
        Query("DELETE FROM PS WHERE RESIDENT_ID = 1 AND PS_ID = @P0", id)
        ' DOG_ID is bound to PS_ID, which hangs the new PS under the constructor's contract. SUMK
        ' is 5000 and D_END stays empty.
        Query("INSERT INTO PS (RESIDENT_ID, PS_ID, DOG_ID, DOG_NPP, N_PS, D_PS, PRIZ_138, KVALK, SUMK, BANK_ID, PARTNER_ID) " &
              "VALUES (1, @P0, @P1, 1, @P2, @P3, @P4, @P5, 5000, 1, 1)", id, PS_ID, nps, dps, priz138, valk)
    End Sub

    Private Shared Sub AddCreditPs(id As Integer)
        AddPs(id, "24010017/1481/0000/5/1", "2024-01-10", "1")
    End Sub

    <Fact>
    Public Sub PaymentListFiltersLegendAndGridSettings()
        ' PS_ID + 1 lies inside the range that Dispose clears.
        AddCreditPs(PS_ID + 1)
        ' The three payments are set up to fall into different filters. withPs is under the
        ' current PS. noPs is a debit (direction 2) with no PS. credit is under the credit PS.
        Dim withPs As Integer = AddPayment(1, PS_ID, "1", "840", 100, "20240201")
        Dim noPs As Integer = AddPayment(2, Nothing, "2", "840", 200, "20240202")
        Dim credit As Integer = AddPayment(3, PS_ID + 1, "1", "840", 300, "20240203")
        ' withPs is distributed onto a PD, which is what the PD-distribution filter keeps.
        Query("INSERT INTO OPLATA_SPR_CONFIRM (RESIDENT_ID, OPL_ID, PD_ID, VALK, SUMK, D_RASPR) VALUES (1, @P0, 1, '840', 50, NOW())", withPs)
        ' noPs is distributed onto credit, so both ends of this row show under the
        ' return-distribution filter.
        Query("INSERT INTO OPLATA_OPLATA (RESIDENT_ID, OPL_ID, OPL_ID2, VALK, SUMK, D_RASPR) VALUES (1, @P0, @P1, '840', 20, NOW())", noPs, credit)
        Dim list As Form = ShowList()
        Assert.Equal({withPs, noPs, credit}, Ids())
        ' Each call clicks a filter item and returns the ids the list then shows.
        Dim shows = Function(item As String) As Integer()
                        Menu(list, item).PerformClick()
                        Return Ids().ToArray()
                    End Function
        Assert.Equal({withPs}, shows("MnuFiltr_CurPS"))
        ' PoPS keeps the payments with any PS; BezPS keeps only the one without.
        Assert.Equal({withPs, credit}, shows("MnuFiltr_PoPS"))
        Assert.Equal({noPs}, shows("MnuFiltr_BezPS"))
        ' Contract item 1 matches the '1' in the 20th character of N_PS; item 2 matches neither
        ' PS. Items 0 and 1 give the same row here.
        Assert.Equal({withPs}, shows("MnFiltrPS_Contract_0"))
        Assert.Equal({withPs}, shows("MnFiltrPS_Contract_1"))
        Assert.Empty(shows("MnFiltrPS_Contract_2"))
        ' Credit items 0 and 5 keep the credit payment, whose PS has 5 in the 20th character; item
        ' 6 matches no PS.
        Assert.Equal({credit}, shows("MnFiltrPS_Credit_0"))
        Assert.Equal({credit}, shows("MnFiltrPS_Credit_5"))
        Assert.Empty(shows("MnFiltrPS_Credit_6"))
        Assert.Equal({withPs}, shows("MnuFiltr_RaspredPD"))
        ' Both payments joined by the OPLATA_OPLATA row are shown, and the grid caption names the
        ' filter in effect.
        Assert.Equal({noPs, credit}, shows("MnuFiltr_RaspredVozv"))
        Assert.Equal(" фильтр -> Возвраты (Платежи) с распределением на Платежи (Возвраты)", VELVATIX.FrmOplata.FGrid.CaptionText)
        Assert.Equal({withPs, noPs, credit}, shows("MnuFiltr_All"))

        ' The extended filter: sums in the contract currency from 150 on.
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   ' With a bound of 150, the 200 and 300 payments pass
                                                   ' and the 100 one does not.
                                                   Find(Of TextBox)(f, "txtSUMK_C").Text = "150"
                                                   Press(Find(Of Button)(f, "btnFilter"))
                                               End Sub))
            Assert.Equal({noPs, credit}, shows("MnuFiltr_Enh"))
        End Using
        Assert.Equal(" фильтр -> Расширенный фильтр по Платежам", VELVATIX.FrmOplata.FGrid.CaptionText)
        ' Restores the full list, so the grid checks below see all three rows.
        shows("MnuFiltr_All")

        ' The colour legend and the grid settings.
        Using answer As New DialogAnswer(DialogResult.Cancel)
            Menu(list, "MnuShowLeg").PerformClick()
            ' The legend opens exactly one message, answered Cancel.
            Assert.Single(answer.Texts)
        End Using
        Menu(list, "MnuTunGrid_Default").PerformClick()
        ' The default layout clears TSGrids' user flag and ticks its own menu item; the user
        ' layout sets the flag again.
        Assert.False(GridFlagUser())
        Assert.True(Menu(list, "MnuTunGrid_Default").Checked)
        Menu(list, "MnuTunGrid_User").PerformClick()
        Assert.True(GridFlagUser())
        Assert.True(Menu(list, "MnuTunGrid_User").Checked)
        ' Switching layouts leaves the rows alone: the binding still counts all three payments.
        Assert.Equal(3, VELVATIX.FrmOplata.FGrid.BindingContext(VELVATIX.FrmOplata.FGrid.DataSource).Count)
    End Sub

    ' The account is picked with the card's search, the operation code with its picker FrmVidopOrVid_Uslug, the partner
    ' and its bank from their lists.
    <Fact>
    Public Sub PaymentIsAddedWithThePickers()
        ShowList()
        ' The answers are used in order: the card, then the account search, then the
        ' operation-code picker, then OK for the save message.
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  FillCard(f, "100.00", "01.02.2024")
                                                  ' Clearing the account and the code first means the
                                                  ' saved values can only come from the two pickers.
                                                  Find(Of ComboBox)(f, "cmbNumSchet").SelectedIndex = -1
                                                  Find(Of ComboBox)(f, "cmbKODOP").Text = ""
                                                  Press(Find(Of Button)(f, "btnFindSchet"))
                                                  Press(Find(Of Button)(f, "btnSelectKODOP"))
                                                  Dim partner As ComboBox = Find(Of ComboBox)(f, "cmbListInPartner")
                                                  ' The partner is found by a prefix of its name; the
                                                  ' bank is the second entry of its list, and its id 1
                                                  ' is checked after the save.
                                                  partner.SelectedIndex = partner.FindString("Maschinenbau")
                                                  Find(Of ComboBox)(f, "cmbIN_PART_BANKS").SelectedIndex = 1
                                              End Sub),
                                         SearchFor("40702840400000000001"),
                                         Later(Sub(f)
                                                   Dim codes As ListBox = Find(Of ListBox)(f, "ListKOD")
                                                   codes.SelectedIndex = codes.FindString("10100")
                                                   Press(Find(Of Button)(f, "btnSelect"))
                                               End Sub),
                                         DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal("Платёж добавлен в базу данных.", answer.Texts.Last())
        End Using
        Dim r As DataRow = Payments().Rows(0)
        Assert.Equal(1, CInt(r("SCHET_ID")))
        Assert.Equal("10100", r("KODOP"))
        Assert.Equal(1, CInt(r("PARTNER_ID")))
        Assert.Equal(1, CInt(r("IN_PART_BANK_ID")))
    End Sub

    ' A payment without PS refers to a contract picked in the card (FrmFindBIK_SWIFT, tag DOGOVOR_OPLATA).
    <Fact>
    Public Sub PaymentWithoutPsTakesThePickedContract()
        ShowList()
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  FillCard(f, "100.00", "01.02.2024")
                                                  ' Both the selection and the text are cleared, so
                                                  ' the card keeps no PS at all.
                                                  Find(Of ComboBox)(f, "cmbPS").SelectedIndex = -1
                                                  Find(Of ComboBox)(f, "cmbPS").Text = ""
                                                  ' The contract picker is answered by its select
                                                  ' button, which takes its current row; the card then
                                                  ' shows that contract's number and its kind '1' at
                                                  ' the start of the kind box.
                                                  Press(Find(Of Button)(f, "btnFindDOGOVOR"))
                                                  Assert.Equal("К-16/2024", Find(Of TextBox)(f, "tbN_KONTR").Text)
                                                  Assert.StartsWith("1-", Find(Of TextBox)(f, "tbVID_KONTR").Text)
                                              End Sub),
                                         Later(Sub(f) Press(Find(Of Button)(f, "btnSelect"))),
                                         DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal("Платёж добавлен в базу данных.", answer.Texts.Last())
        End Using
        Dim r As DataRow = Payments().Rows(0)
        Assert.True(IsDBNull(r("PS_ID")))
        ' The contract inserted in the constructor has DOG_ID PS_ID and DOG_NPP 1, so those are
        ' the saved references.
        Assert.Equal(PS_ID, CInt(r("DOG_ID")))
        Assert.Equal(1, CInt(r("DOG_NPP")))
    End Sub

    <Fact>
    Public Sub PaymentIsEditedAndCopied()
        Dim id As Integer = AddPayment(1, PS_ID, "1", "840", 100, "20240201")
        Dim list As Form = ShowList()
        GoRow(id)
        Dim shown As String = Nothing
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  ' Read before the edit, so it holds the stored 100
                                                  ' as the card shows it.
                                                  shown = Find(Of TextBox)(f, "tbSUMK").Text
                                                  Find(Of TextBox)(f, "tbSUMP").Text = "150.00"
                                                  Find(Of TextBox)(f, "tbSUMK").Text = "150.00"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts.Last())
        End Using
        Assert.Equal(100D, CDec(shown))
        ' The payment is still the only one, so Rows(0) is the edited row.
        Assert.Equal(150D, CDec(Payments().Rows(0)("SUMK")))

        ' Copy: a new payment filled from the current one (FrmOplata's menu Перенос → в новый Платёж).
        Dim npp As String = Nothing
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  ' The copy offers the next number, 2, and takes the
                                                  ' edited sum of 150 from the current row.
                                                  npp = Find(Of TextBox)(f, "tbNPP").Text
                                                  shown = Find(Of TextBox)(f, "tbSUMK").Text
                                              End Sub), DialogResult.OK)
            Menu(list, "MnuP_NEW_OPLATA").PerformClick()
            Assert.Equal("Платёж добавлен в базу данных.", answer.Texts.Last())
        End Using
        Assert.Equal("2", npp)
        Assert.Equal(150D, CDec(shown))
        Dim t As DataTable = Payments()
        Assert.Equal(2, t.Rows.Count)
        Assert.Equal(150D, CDec(t.Rows(1)("SUMK")))
        Assert.Equal(PS_ID, CInt(t.Rows(1)("PS_ID")))
        ' The list refreshes and counts both the original payment and its copy.
        Assert.Equal(2, VELVATIX.FrmOplata.intFGridRowCount)
    End Sub

    ' The card opened from a list's own menu (the list, an MDI child, its owner) lies wholly on the screen.
    <Fact>
    Public Sub CardFromAListMenuLiesOnTheScreen()
        ' A payment is needed so the list has a current row to open the copy card from.
        AddPayment(1, PS_ID, "1", "840", 100, "20240201")
        Dim shown As Drawing.Rectangle
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   shown = f.Bounds
                                                   f.Close()
                                               End Sub))
            Menu(ShowList(), "MnuP_NEW_OPLATA").PerformClick()
        End Using
        ' Contains is true only when the whole card rectangle lies inside the screen; the bounds
        ' are given as the failure message.
        Assert.True(Screen.PrimaryScreen.Bounds.Contains(shown), shown.ToString())
    End Sub

    <Fact>
    Public Sub PaymentIsDeletedButNotWhileDistributed()
        Dim onPd As Integer = AddPayment(1, PS_ID, "1", "840", 100, "20240201")
        Dim vozv As Integer = AddPayment(2, PS_ID, "2", "840", 10, "20240202")
        Dim free As Integer = AddPayment(3, PS_ID, "1", "840", 30, "20240203")
        ' onPd is distributed onto a PD, and vozv is distributed onto onPd, so onPd appears in
        ' both tables; its expected refusal is the PD one.
        Query("INSERT INTO OPLATA_SPR_CONFIRM (RESIDENT_ID, OPL_ID, PD_ID, VALK, SUMK, D_RASPR) VALUES (1, @P0, 1, '840', 50, NOW())", onPd)
        Query("INSERT INTO OPLATA_OPLATA (RESIDENT_ID, OPL_ID, OPL_ID2, VALK, SUMK, D_RASPR) VALUES (1, @P0, @P1, '840', 10, NOW())", vozv, onPd)
        ShowList()
        Dim delete = Function(id As Integer) As String
                         GoRow(id)
                         ' Two answers: OK to the deletion question and OK to the message that
                         ' follows.
                         Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
                             VELVATIX.FrmMain.ButtonDeleteClick()
                             Return answer.Texts.Last()
                         End Using
                     End Function
        ' The last message names why each deletion was refused; only free, which has no
        ' distribution, is removed.
        Assert.Equal("Удалять Платёж нельзя, так как есть распределение на ПД.", delete(onPd))
        Assert.Equal("Удалять Платёж нельзя, так как есть распределение на Возврат.", delete(vozv))
        Assert.Equal("Изменения внесены в базу данных.", delete(free))
        ' The refused payments stay in the list and in the table.
        Assert.Equal({onPd, vozv}, Ids())
        Assert.Equal(2, Payments().Rows.Count)
    End Sub

    <Fact>
    Public Sub TotalsPerCurrencyFollowTheList()
        ' In USD, 100 is credited (direction 1) and 30 is debited (direction 2), so the difference
        ' is 100 − 30 = 70. With one currency and rate 1 that holds in both payment and contract
        ' currency. The EUR payment has no PS.
        AddPayment(1, PS_ID, "1", "840", 100, "20240201")
        AddPayment(2, PS_ID, "2", "840", 30, "20240202")
        AddPayment(3, Nothing, "1", "978", 50, "20240203")
        Dim list As Form = ShowList()
        Menu(list, "MnuItogi").PerformClick()
        ' DoEvents lets the totals window finish loading before its grid is read.
        Application.DoEvents()
        Dim v As DataView = CType(VELVATIX.FrmOplataItogi.FGrid.DataSource, DataView)
        ' Single means each currency must make exactly one totals row.
        Dim usd As DataRowView = v.Cast(Of DataRowView)().Single(Function(r) CStr(r("KodVal")) = "840")
        Assert.Equal(100D, CDec(usd("ZachisVP")))
        Assert.Equal(30D, CDec(usd("SpisVP")))
        Assert.Equal(70D, CDec(usd("RaznVP")))
        Assert.Equal(70D, CDec(usd("RaznVK")))
        Dim eur As DataRowView = v.Cast(Of DataRowView)().Single(Function(r) CStr(r("KodVal")) = "978")
        Assert.Equal(50D, CDec(eur("ZachisVK")))
        ' A filter on the list changes the totals with it.
        Menu(list, "MnuFiltr_BezPS").PerformClick()
        Assert.Equal({"978"}, CType(VELVATIX.FrmOplataItogi.FGrid.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) CStr(r("KodVal"))).ToArray())
        ' Restores the unfiltered list for whatever the window shares with later tests.
        Menu(list, "MnuFiltr_All").PerformClick()
    End Sub
    Private Shared Function Count(table As String) As Integer
        ' The table name is put straight into the SQL, so only the fixed names these tests use
        ' should be passed.
        Return CInt(Query("SELECT COUNT(*) FROM " & table & " WHERE RESIDENT_ID = 1").Rows(0)(0))
    End Function

    ' Presses a certificate card's save button and closes the card; the boxes it opens are answered OK.
    Private Shared Function SaveCertificate(Optional fill As Action(Of Form) = Nothing) As Action(Of Form)
        Return Later(Sub(f)
                         If fill IsNot Nothing Then fill(f)
                         Press(Find(Of Button)(f, "btnAdd"))
                         f.Close()
                     End Sub)
    End Function

    ' Перенос: a payment goes into a new currency-operation certificate (138-I card, filled from the payment), then
    ' into that existing certificate; a 117-I rouble payment into a new RUB certificate, then into that one.
    <Fact>
    Public Sub PaymentIsTransferredIntoCertificates()
        Dim id As Integer = AddPayment(1, PS_ID, "1", "840", 100, "20240201")
        ShowList()
        GoRow(id)
        ' Counts from before the transfers, so the check below measures exactly the two rows added
        ' here.
        Dim vo As Integer = Count("SPR_VAL_OPR")
        Dim sump As String = Nothing
        ' The new certificate card is filled from the payment; tbSUMP is read before saving to
        ' show that the sum arrived.
        Using answer As New DialogAnswer(SaveCertificate(Sub(f) sump = Find(Of TextBox)(f, "tbSUMP").Text), DialogResult.OK)
            VELVATIX.FrmOplata.RunPerenosToNewSPR_VAL_OPR()
            ' The two texts expected, in order, are the certificate card's heading and the
            ' confirmation after saving.
            Assert.Equal({"Добавление СВО по форме 138-И", "Справка добавлена."}, answer.Texts)
        End Using
        Assert.Equal(100D, CDec(sump))
        Using answer As New DialogAnswer(SaveCertificate(), DialogResult.OK)
            VELVATIX.FrmOplata.RunPerenosToExistSPR_VAL_OPR()
            Assert.Equal({"Добавление валютной операции в СВО по форме 138-И", "Валютная операция добавлена."}, answer.Texts)
        End Using
        ' The two newest operations by VO_ID are the ones just added; sharing one SPR_ID shows the
        ' second went into the certificate made first.
        Dim t As DataTable = Query("SELECT SPR_ID, SUMK, PS_ID, KODOP FROM SPR_VAL_OPR WHERE RESIDENT_ID = 1 ORDER BY VO_ID DESC LIMIT 2")
        Assert.Equal(vo + 2, Count("SPR_VAL_OPR"))
        Assert.Equal(CInt(t.Rows(0)("SPR_ID")), CInt(t.Rows(1)("SPR_ID")))
        Assert.Equal(100D, CDec(t.Rows(0)("SUMK")))
        Assert.Equal("10100", t.Rows(0)("KODOP"))

        ' A rouble PS with PRIZ_138 '0', dated 2011, makes the payment below fall under the 117-I
        ' path; PS_ID + 2 lies in the range Dispose clears.
        AddPs(PS_ID + 2, "11120016/1481/0000/1/0", "2011-12-01", "0", "643")
        ' Account 3, currency 643, 5000, dated 15.01.2012, and priz138 "0".
        Dim rub As Integer = AddPayment(2, PS_ID + 2, "1", "643", 5000, "20120115", "0", 3)
        ' Reopened so the list shows the payment just added and GoRow can find it.
        ShowList()
        GoRow(rub)
        Dim n As Integer = Count("SPR_RUB")
        ' The new rouble card gets a date in tbD_PRED before it is saved.
        Using answer As New DialogAnswer(SaveCertificate(Sub(f) Find(Of TextBox)(f, "tbD_PRED").Text = "20.01.2012"), DialogResult.OK)
            VELVATIX.FrmOplata.RunPerenosToNewSPR_RUB()
            Assert.Equal("Справка добавлена.", answer.Texts.Last())
        End Using
        Using answer As New DialogAnswer(SaveCertificate(), DialogResult.OK)
            VELVATIX.FrmOplata.RunPerenosToExistSPR_RUB()
            Assert.Equal("Поступление валюты РФ добавлено.", answer.Texts.Last())
        End Using
        Assert.Equal(n + 2, Count("SPR_RUB"))
    End Sub

    ' A payment without a direction (as a load from the bank may leave it) carried into a new certificate of
    ' either form: the card is filled from it all the same.
    <Fact>
    Public Sub PaymentWithoutDirectionFillsTheNewCertificate()
        ' Each case is one form: 138-I with the PS in 2024, and 117-I without a PS in 2011. CObj
        ' gives both Ps fields the type Object.
        For Each p In {(Priz138:="1", Ps:=CObj(PS_ID), D:="20240201"), (Priz138:="0", Ps:=CObj(Nothing), D:="20110201")}
            Dim id As Integer = AddPayment(1, p.Ps, "1", "840", 100, p.D, p.Priz138)
            ' The insert procedure is given a direction, so it is cleared afterwards.
            Query("UPDATE OPLATA SET DIRECTION = NULL WHERE OPL_ID = @P0", id)
            ShowList()
            GoRow(id)
            Dim sump As String = Nothing
            Dim card As Action(Of Form) = Later(Sub(f)
                                                    ' The same handler answers each of the three
                                                    ' dialogs. A certificate card of either form gives
                                                    ' up its sum and is closed unsaved; any other dialog
                                                    ' is answered OK.
                                                    If TypeOf f Is VELVATIX.FrmSPR_VAL_OPRD_138I OrElse TypeOf f Is VELVATIX.FrmSPR_VAL_OPRD Then
                                                        sump = Find(Of TextBox)(f, "tbSUMP").Text
                                                        f.Close()
                                                    Else
                                                        f.DialogResult = DialogResult.OK
                                                    End If
                                                End Sub)
            Using answer As New DialogAnswer(card, card, card)
                VELVATIX.FrmOplata.RunPerenosToNewSPR_VAL_OPR()
                ' Texts beginning with "Ошибка" would mean the empty direction made the transfer
                ' fail.
                Assert.DoesNotContain(answer.Texts, Function(t) t.StartsWith("Ошибка"))
            End Using
            Assert.Equal(100D, CDec(sump))
            ' The next case adds its payment with number 1 again, so this one is removed first.
            Query("DELETE FROM OPLATA WHERE OPL_ID = @P0", id)
        Next
    End Sub

    ' A payment added from the currency-operation certificate list (its menu В Платёж): the card is filled from the
    ' certificate's current line.
    <Fact>
    Public Sub PaymentIsAddedFromACertificate()
        Dim id As Integer = AddPayment(1, PS_ID, "1", "840", 100, "20240201")
        ShowList()
        GoRow(id)
        ' This first transfer only makes a certificate line with the payment's data for the list
        ' to start from.
        Using answer As New DialogAnswer(SaveCertificate(), DialogResult.OK)
            VELVATIX.FrmOplata.RunPerenosToNewSPR_VAL_OPR()
        End Using
        ' The payments are removed so the one made from the certificate is the only row that
        ' Payments returns.
        Query("DELETE FROM OPLATA WHERE RESIDENT_ID = 1")
        Dim list As Form = VELVATIX.FrmMain.FFrmSPR_VAL_OPR
        Using answer As New DialogAnswer()
            Menu(main, "MnuInfoPayment").PerformClick()
            Application.DoEvents()
        End Using
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  ' The sum reaching the card from the certificate
                                                  ' line is the 100 of the removed payment.
                                                  Assert.Equal(100D, CDec(Find(Of TextBox)(f, "tbSUMK").Text))
                                                  Find(Of ComboBox)(f, "cmbCountry").Text = "276"
                                              End Sub), DialogResult.OK)
            ' The new payment takes the PS and the code 10100 through the certificate line, as the
            ' checks below show.
            Menu(list, "MnuToOPLATA").PerformClick()
            Assert.Equal("Платёж добавлен в базу данных.", answer.Texts.Last())
        End Using
        Dim r As DataRow = Payments().Rows(0)
        Assert.Equal(100D, CDec(r("SUMK")))
        Assert.Equal(PS_ID, CInt(r("PS_ID")))
        Assert.Equal("10100", r("KODOP"))
    End Sub

    ' The payment-form settings are written to [VK] of the settings file and read back at the next start; with the
    ' duplicate control on, a payment equal to another is reported and, refused by the user, not saved.
    <Fact>
    Public Sub PaymentFormSettingsAreKeptAndDuplicateIsReported()
        Dim setFile As String = CStr(GetGlobal("gCCFEASETFileName"))
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   ' All five duplicate checks are ticked, so a new
                                                   ' payment matching another on direction, code,
                                                   ' currency, sum and date is reported.
                                                   Find(Of ComboBox)(f, "cmbMode").SelectedIndex = 0
                                                   For Each box As String In {"chkViewMsgDoubleDIRECTION", "chkViewMsgDoubleKODOP", "chkViewMsgDoubleVALK", "chkViewMsgDoubleSUMK", "chkViewMsgDoubleD_REFER"}
                                                       Find(Of CheckBox)(f, box).Checked = True
                                                   Next
                                                   Press(Find(Of Button)(f, "btnSave"))
                                                   f.Close()
                                               End Sub), DialogResult.OK)
            ShowList()
            VELVATIX.FrmMain.ButtonTuningClick()
        End Using
        ' The saved key in the settings file is what the read-back below must restore.
        Assert.Contains("TUNER_OPLATAD_DOUBLE_CHECK_SUMK=4", File.ReadAllText(setFile))
        ' The global is cleared and the file is read again, so a value of 4 afterwards can only
        ' have come from the file.
        SetGlobal("blnTunerOplataDDoubleSUMK", "0")
        Run("Common", "ReadCCFEASET")
        Assert.Equal("4", GetGlobal("blnTunerOplataDDoubleSUMK"))

        AddPayment(1, PS_ID, "1", "840", 100, "20240201")
        ShowList()
        Try
            ' The card repeats the payment added just above on all five fields; the Cancel answer
            ' refuses the save after the duplicate message.
            Using answer As New DialogAnswer(Save(Sub(f) FillCard(f, "100.00", "01.02.2024")), DialogResult.Cancel)
                VELVATIX.FrmMain.ButtonAddClick()
                Assert.StartsWith("Выявлено дублирование информации по реквизитам:", answer.Texts.Last())
            End Using
            Assert.Equal(1, Payments().Rows.Count)
        Finally
            ' The file keeps the settings, but the globals are reset so later tests in the same
            ' run add payments without the duplicate check.
            For Each key As String In {"DIRECTION", "KODOP", "VALK", "SUMK", "D_REFER"}
                SetGlobal("blnTunerOplataDDouble" & key, "0")
            Next
        End Try
    End Sub

    ' Operation codes for contract payments (Сервис → Настройка → Коды ВО в Платежах (контракты)): a code unticked
    ' is saved to VIDOP and leaves the card's list; the default ticks it again.
    <Fact>
    Public Sub OperationCodesForContractsAreSetAndDefaulted()
        Dim untick As Action(Of Form) = Later(Sub(f)
                                                  Dim codes As CheckedListBox = Find(Of CheckedListBox)(f, "ChkListKODOP")
                                                  ' The code is found by prefix in the checked list
                                                  ' and unticked before saving.
                                                  codes.SetItemChecked(codes.FindString("10100"), False)
                                                  Press(Find(Of Button)(f, "btnSave"))
                                                  f.Close()
                                              End Sub)
        Using answer As New DialogAnswer(untick, DialogResult.OK)
            Menu(main, "MnuTunerVIDOPForKontrakt").PerformClick()
            Assert.Equal({"Коды ВО, используемые в Платежах по ПС (контракты)", "Настройки применены."}, answer.Texts)
        End Using
        ' The save goes to VIDOP, which Dispose does not clear; the default step at the end of
        ' this test ticks 10100 again.
        Assert.Equal(0, CInt(Query("SELECT PR_KONTRAKT FROM VIDOP WHERE KOD = '10100'").Rows(0)(0)))
        Dim offered As New List(Of String)
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   ' The codes the card offers are copied out before it
                                                   ' closes unsaved.
                                                   offered.AddRange(Find(Of ComboBox)(f, "cmbKODOP").Items.Cast(Of Object).Select(Function(o) o.ToString()))
                                                   f.Close()
                                               End Sub))
            ShowList()
            VELVATIX.FrmMain.ButtonAddClick()
        End Using
        Assert.DoesNotContain("10100", offered)
        ' Only the unticked code leaves the list; another contract code such as 10010 stays.
        Assert.Contains("10010", offered)
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Press(Find(Of Button)(f, "btnDefault"))
                                                   Press(Find(Of Button)(f, "btnSave"))
                                                   f.Close()
                                               End Sub), DialogResult.OK)
            Menu(main, "MnuTunerVIDOPForKontrakt").PerformClick()
        End Using
        ' The default ticks 10100 again but leaves 50100 unticked, so the default is not simply
        ' every code ticked.
        Assert.Equal(1, CInt(Query("SELECT PR_KONTRAKT FROM VIDOP WHERE KOD = '10100'").Rows(0)(0)))
        Assert.Equal(0, CInt(Query("SELECT PR_KONTRAKT FROM VIDOP WHERE KOD = '50100'").Rows(0)(0)))
    End Sub

    ' Отчёты → Список Платежей and its second form: the report is shown with the participant chosen.
    <Fact>
    Public Sub PaymentReportsAreShown()
        For Each item As String In {"MnuRep_ListOplata", "MnuRep_ListOplata2"}
            ' Each report's parameter form gets the participant by a prefix of its name, prints,
            ' and is closed.
            Using answer As New DialogAnswer(Later(Sub(f)
                                                       Dim r As ComboBox = Find(Of ComboBox)(f, "cmbResidents")
                                                       r.SelectedIndex = r.FindString("Общество с ограниченной")
                                                       Press(Find(Of Button)(f, "btnPrint"))
                                                       f.Close()
                                                   End Sub))
                Menu(main, item).PerformClick()
            End Using
        Next
        Dim shown = Function(caption As String) As String
                        ' Last picks the most recent viewer with that caption, and each viewer is
                        ' closed once it has been read.
                        Dim w As Form = Application.OpenForms.Cast(Of Form)().Last(Function(f) TypeOf f Is VELVATIX.FrmReportViewer AndAlso f.Text = caption)
                        Dim text As String = Find(Of Control)(w, "CrystalReportViewer3").Text
                        w.Close()
                        Return text
                    End Function
        Dim first As String = shown("Список Платежей")
        ' The viewer control's text names the report file and the call made for it, which must
        ' carry participant 1.
        Assert.StartsWith("Report: OPLATA_OTCHET.rpt", first)
        Assert.Contains("@RESIDENT_ID = 1", first)
        Dim second As String = shown("Список Платежей (дополнительная форма)")
        Assert.StartsWith("Report: OPLATA_OTCHET_2.rpt", second)
        Assert.Contains("@RESIDENT_ID = 1", second)
    End Sub

    ' The card's checks: a sum empty or zero is refused; a date before the PS and a sum beyond the PS's are warned
    ' of, and refused by the user, nothing is saved.
    <Fact>
    Public Sub CardRefusesAnEmptyOrZeroSum()
        ShowList()
        ' The empty sum and the zero sum give different messages; the OK only closes the message,
        ' and nothing is saved.
        For Each sum As String In {"", "0"}
            Using answer As New DialogAnswer(Save(Sub(f) FillCard(f, sum, "01.02.2024")), DialogResult.OK)
                VELVATIX.FrmMain.ButtonAddClick()
                Assert.Equal(If(sum = "", "Отсутствует сумма платежа.", "Некорректное значение суммы."), answer.Texts.Last())
            End Using
        Next
        Assert.Equal(0, Payments().Rows.Count)
    End Sub

    <Fact>
    Public Sub CardWarnsOfADateBeforeThePs()
        ShowList()
        ' 05.01.2024 is before the PS date 10.01.2024 set in the constructor; the Cancel answer to
        ' the warning keeps the payment from being saved.
        Using answer As New DialogAnswer(Save(Sub(f) FillCard(f, "100.00", "05.01.2024")), DialogResult.Cancel)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.StartsWith("Дата платежа: 05.01.2024" & vbCrLf & "меньше даты подписания Паспорта сделки: 10.01.2024.", answer.Texts.Last())
        End Using
        Assert.Equal(0, Payments().Rows.Count)
    End Sub

    <Fact>
    Public Sub CardWarnsOfASumBeyondThePs()
        ' With 900 already credited, a further 200 makes 1100, beyond the PS's 1000.
        AddPayment(1, PS_ID, "1", "840", 900, "20240201")
        ShowList()
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  FillCard(f, "200.00", "02.02.2024")
                                                  ' The code is switched to 10010 for this payment;
                                                  ' the warning then reports the 900 already credited.
                                                  Find(Of ComboBox)(f, "cmbKODOP").Text = "10010"
                                              End Sub), DialogResult.Cancel)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.StartsWith("Общая сумма платежей, с учётом данного платежа, " & vbCrLf & "превышает сумму контракта по Паспорту сделки.", answer.Texts.Last())
            Assert.Contains("Общая сумма предыдущих зачисленных платежей             : 900", answer.Texts.Last())
        End Using
        Assert.Equal(1, Payments().Rows.Count)
    End Sub
End Class
