Imports System.Reflection

''' <summary>
''' VELVATIX's to-do lists and control: Список дел's PS lists, warnings (FrmWarn), violations (FrmViol),
''' control of contract terms (FrmContrSrok, FrmContrSrokDogovor) and of expected dates (FrmContrD_OZHID), each
''' opened from FrmMain's menu, and the main window's status-bar warnings with their Сервис / Настройка switches,
''' against db/58_control.sql. Reports show as the Crystal stand-in's listings. The user is USER9, added here with
''' one participant of its own (9901, one contract, one PS) so that the warnings see only this test's documents;
''' FrmMain's licence check refuses that participant (its key is a placeholder), and behind it the participant is
''' put into FrmMain's combos the way Load_CmbResidents does after a passed check.
''' </summary>
Public Class VelvatixControlTests
    Implements IDisposable
    ''' <summary>
    ''' Status-bar text that the certificate warnings put up. The assertions compare with
    ''' StartsWith, so the panel may carry more text after it, and the leading space is part of the
    ''' match.
    ''' </summary>
    Private Const WarnText As String = " Внимание! Есть документы с истекающим контрольным сроком"
    ' The main window's shared controls and the warning settings as they were before the test.
    Private ReadOnly saved As New Dictionary(Of FieldInfo, Object)
    ''' <summary>
    ''' Created and shown once in the constructor so that its Load runs, then hidden but kept alive.
    ''' Item reads its menu fields, the tests use its shared combos and status bar, and Dispose
    ''' releases it.
    ''' </summary>
    Private ReadOnly main As VELVATIX.FrmMain

    ''' <summary>
    ''' xUnit builds a new instance for every test and calls Dispose after it, so this setup and
    ''' Dispose bracket each test. Rows are inserted while USER1 is logged on, and only then does
    ''' USER9 log on. The user, participant and link use INSERT IGNORE, so a leftover row does not
    ''' stop the setup. The contract and PS inserts are plain and rely on Dispose having removed
    ''' them.
    ''' </summary>
    Public Sub New()
        Logon("USER1", "user1")
        Sql("INSERT IGNORE INTO U_USERS (USER_ID, USER_PW, `ROLE`, `NAME`, SQL_UNAME, SQL_PW) VALUES ('USER9', 'user9', 'USER', 'Контролёр', 'USERSQL2', 'usersql2')")
        Sql("INSERT IGNORE INTO RESIDENTS (RESIDENT_ID, NAMER, INN, KEY_PRG) VALUES (9901, 'ООО ""Контроль""', '5036009901', '00000000000000000000')")
        Sql("INSERT IGNORE INTO U_USERS_RESIDENTS (USER_ID, RESIDENT_ID) VALUES ('USER9', 9901)")
        ' D_END is Day(20), twenty days from today. The obligation-deadline test relies on this: a
        ' 15-day window does not reach it, and a 30-day window does.
        Sql("INSERT INTO DOGOVOR (RESIDENT_ID, DOG_ID, DOG_NPP, VID_KONTR, N_KONTR, D_KONTR, KVALK, SUMK, D_END) VALUES (9901, 1, 1, '1', 'К-9901', '2024-01-10', '840', 1000, '" & Day(20) & "')")
        Sql("INSERT INTO PS (RESIDENT_ID, PS_ID, DOG_ID, DOG_NPP, N_PS, D_PS) VALUES (9901, 1, 1, 1, '24010001/1481/0000/1/0', '2024-01-15')")
        ' From here on the reports and warnings run as USER9. This is why the listings carry
        ' @USER_ID = USER9 and see only participant 9901's documents.
        Logon("USER9", "user9")
        ' Snapshot of every public shared field of FrmMain whose name does not start with FFrm,
        ' taken before the window exists; Dispose writes them back. For reference-typed fields the
        ' stored value is the object reference, so restoring points the field at the same object,
        ' not at that object's earlier contents.
        For Each fld As FieldInfo In GetType(VELVATIX.FrmMain).GetFields(BindingFlags.Public Or BindingFlags.Static)
            If Not fld.Name.StartsWith("FFrm") Then saved(fld) = fld.GetValue(Nothing)
        Next
        ' The warning switches and day counts are shared fields of FrmReportViewer. The Настройка
        ' menu items and one test write them directly, so they are saved here and restored in
        ' Dispose to keep the tests independent.
        For Each name As String In {"blnWarnAuto", "blnWarnDZIOAuto", "blnWarnPS_TO_PEREOFAuto", "intWarnDays", "intWarnDZIODays"}
            ' GetValue(Nothing) reads a shared field. If the type has no field of that name,
            ' GetField returns Nothing and this line throws.
            Dim fld As FieldInfo = GetType(VELVATIX.FrmReportViewer).GetField(name)
            saved(fld) = fld.GetValue(Nothing)
        Next
        ' The main window as VK.AppMain opens it: its licence check refuses participant 9901 (answered here).
        SetGlobal("sStartWight", "728") : SetGlobal("sStartHeight", "500")
        SetGlobal("s_Top", "140") : SetGlobal("s_Left", "94") : SetGlobal("s_WinStatus", "1")
        main = New VELVATIX.FrmMain
        ' The two OK answers cover the message boxes that open while the window is shown. DoEvents
        ' runs inside the Using so that boxes raised from queued messages are still answered;
        ' answering stops when the block ends.
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            main.Show()
            Application.DoEvents()
        End Using
        ' Hidden, not closed, so the form's controls and menu items stay usable for Item,
        ' PerformClick and the status-bar checks.
        main.Hide()
        ' The name and the id are appended as a pair to the two combos. The dialogs later pick
        ' index 1 of their own cmbResidents to reach this participant, whose listings then carry
        ' @RESIDENT_ID = 9901.
        VELVATIX.FrmMain.FCmbResidents.Items.Add("ООО ""Контроль""")
        VELVATIX.FrmMain.FCmbRESIDENT_ID.Items.Add(9901)
    End Sub

    ''' <summary>
    ''' The window is disposed first. Then the shared fields return to their saved values, the rows
    ''' of participant 9901 and of USER9 are removed, and USER1 is logged back on.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        main.Dispose()
        For Each s As KeyValuePair(Of FieldInfo, Object) In saved
            s.Key.SetValue(Nothing, s.Value)
        Next
        ' The tables run from the certificates and PS modifications up to the participant, so
        ' dependent rows go before the rows they refer to. The list covers the rows the tests
        ' insert as well as those from the constructor, including the second DOGOVOR row added by
        ' the re-registration test.
        For Each table As String In {"SPR_VAL_OPR", "SPR_RUB", "SPR_CONFIRM", "PS_MOD", "PS", "DOGOVOR", "RESIDENTS"}
            Sql("DELETE FROM " & table & " WHERE RESIDENT_ID = 9901")
        Next
        Sql("DELETE FROM U_USERS_RESIDENTS WHERE USER_ID = 'USER9'")
        Sql("DELETE FROM U_USERS WHERE USER_ID = 'USER9'")
        Logon("USER1", "user1")
    End Sub

    ''' <summary>Today plus n days, as SQL date text.</summary>
    Private Shared Function Day(n As Integer) As String
        ' For example, Day(-5) is five days before today and Day(20) is twenty days after, both as
        ' yyyy-MM-dd text ready to be quoted into the SQL.
        Return Date.Today.AddDays(n).ToString("yyyy-MM-dd")
    End Function

    ''' <summary>A menu item or control of the main window (its WithEvents field).</summary>
    Private Function Item(name As String) As MenuItem
        ' The field is looked up as "_" plus the name among main's non-public instance fields. An
        ' unknown name makes GetField return Nothing and this line throw NullReferenceException,
        ' and the cast accepts only MenuItem values.
        Return CType(GetType(VELVATIX.FrmMain).GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), MenuItem)
    End Function

    ''' <summary>The listing of the last report window showing this report; the window is closed.</summary>
    Private Shared Function Listing(report As String) As String
        ' A listing's first line is "Report: " plus the file name. Requiring the line break right
        ' after the name stops a name from matching the start of a longer one. Last throws
        ' InvalidOperationException when no such viewer is open, which fails the test if the
        ' report was not shown.
        Dim window As Form = Application.OpenForms.Cast(Of Form)().Last(
            Function(f) TypeOf f Is VELVATIX.FrmReportViewer AndAlso Find(Of Control)(f, "CrystalReportViewer3").Text.StartsWith("Report: " & report & vbCrLf))
        Dim text As String = Find(Of Control)(window, "CrystalReportViewer3").Text
        ' Closing the window after reading takes it out of Application.OpenForms. A later call for
        ' the same report then finds a newer window, and viewers do not pile up across the loops
        ' over reports.
        window.Close()
        Return text
    End Function

    ''' <summary>Opens a Список дел dialog from the menu; fill runs on the dialog, then Печать, then the dialog closes.
    ''' The message boxes Печать opens are answered OK; their texts are returned.</summary>
    Private Function PrintFrom(menu As String, fill As Action(Of Form)) As List(Of String)
        ' The action runs on the dialog the menu opens: fill sets the fields, Печать is clicked
        ' while the dialog is still open, and the dialog is closed so that PerformClick returns.
        ' The two OK answers go to the message boxes that follow.
        Using answer As New DialogAnswer(New Action(Of Form)(Sub(f)
                                                                 fill(f)
                                                                 Find(Of Button)(f, "btnPrint").PerformClick()
                                                                 f.Close()
                                                             End Sub), DialogResult.OK, DialogResult.OK)
            Item(menu).PerformClick()
            ' The first recorded text is the dialog's own, so Skip(1) keeps only the message
            ' boxes. ToList materialises the lazy sequence before the Using disposes the
            ' DialogAnswer. An empty list means Печать raised no box.
            Return answer.Texts.Skip(1).ToList()
        End Using
    End Function

    <Fact>
    Public Sub PsListsOfTheToDoMenuShowTheirReports()
        ' MnuTunerWarnDZIO30 sets the obligation-deadline window to 30 days, which reaches the
        ' report as @DAYS_FOR_WARN = 30.
        Item("MnuTunerWarnDZIO30").PerformClick()
        Item("MnuLRPS_D_END_WARNING").PerformClick()
        Dim shown As String = Listing("PS_D_END_WARNING.rpt")
        Assert.Contains("@USER_ID = USER9", shown)
        Assert.Contains("@DAYS_FOR_WARN = 30", shown)
        ' Each pair is a menu item and the report file it opens. For these three reports only the
        ' user parameter is checked.
        For Each m As String() In {New String() {"MnuLRPS_TO_CLOSE", "PS_TO_CLOSE.rpt"}, New String() {"MnuLRPS_TO_CLOSE_2557U", "PS_TO_CLOSE_2557U.rpt"},
                                   New String() {"MnuLRPS_TO_PEREOF", "PS_TO_PEREOF_WARNING.rpt"}}
            Item(m(0)).PerformClick()
            Assert.Contains("@USER_ID = USER9", Listing(m(1)))
        Next
    End Sub

    <Fact>
    Public Sub WarningsAreShownPerKindForTheChosenParticipantAndPs()
        ' The 10-day setting shows up below as @DAYS_FOR_WARN = 10 in both warning reports.
        Item("MnuTunerWarn10").PerformClick()
        Dim texts As List(Of String) = PrintFrom("MnuLRWarn", Sub(f)
                                                                  ' Index 1 in each combo selects the test's
                                                                  ' participant and its only PS, which appear in the
                                                                  ' listings as @RESIDENT_ID = 9901 and @PS_ID = 1.
                                                                  Find(Of ComboBox)(f, "cmbResidents").SelectedIndex = 1
                                                                  Find(Of ComboBox)(f, "cmbPS").SelectedIndex = 1
                                                              End Sub)
        Assert.Empty(texts)
        ' No kind box was touched and both reports still open, so both kinds start ticked. The
        ' next test unticks them to get the refusal.
        For Each report As String In {"Warn_117_1_3.rpt", "Warn_258_2_4.rpt"}
            Dim shown As String = Listing(report)
            Assert.Contains("@RESIDENT_ID = 9901", shown)
            Assert.Contains("@PS_ID = 1", shown)
            Assert.Contains("@DAYS_FOR_WARN = 10", shown)
        Next
        ' 258-П 2.7 and 117-И 4.10 are no longer offered (from 01.10.2012).
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) f.Text.StartsWith("Предупреждение нарушений"))
    End Sub

    <Fact>
    Public Sub WarningsNeedAKind()
        ' With both kinds unticked there is nothing to print, and the refusal is the only box
        ' Печать raises.
        Dim texts As List(Of String) = PrintFrom("MnuLRWarn", Sub(f)
                                                                  Find(Of CheckBox)(f, "Chk117_1_3").Checked = False
                                                                  Find(Of CheckBox)(f, "Chk258_2_4").Checked = False
                                                              End Sub)
        Assert.Equal({"Не указан вид нарушения."}, texts)
    End Sub

    <Fact>
    Public Sub ViolationsOfAPeriodAreShownForAllParticipantsWhenNoneIsChosen()
        ' All four kind boxes are unticked and no participant is chosen. Viol_117_3_14.rpt still
        ' opens, with @RESIDENT_ID = 0 for all participants.
        Dim texts As List(Of String) = PrintFrom("MnuLRViol", Sub(f)
                                                                  Find(Of TextBox)(f, "tbBEG").Text = "05.01.2024"
                                                                  Find(Of TextBox)(f, "tbEND").Text = "31.01.2024"
                                                                  For Each c As String In {"Chk117_1_3", "Chk258_2_4", "Chk258_2_7", "Chk117_4_10"}
                                                                      Find(Of CheckBox)(f, c).Checked = False
                                                                  Next
                                                              End Sub)
        Assert.Empty(texts)
        Dim shown As String = Listing("Viol_117_3_14.rpt")
        ' The expected text is built with Convert.ToString under the current culture, so the
        ' assertion holds only while the listing formats date parameters the same way. The formula
        ' fields below keep the dates as the dd.MM.yyyy text that was typed in.
        Assert.Contains("@D_BEGIN = " & Convert.ToString(New Date(2024, 1, 5)), shown)
        Assert.Contains("@D_END = " & Convert.ToString(New Date(2024, 1, 31)), shown)
        Assert.Contains("@RESIDENT_ID = 0", shown)
        Assert.Contains("DATE_S = '05.01.2024'", shown)
        Assert.Contains("DATE_PO = '31.01.2024'", shown)
    End Sub

    <Fact>
    Public Sub ViolationsNeedAValidDateRange()
        ' An empty begin date is refused first. A begin date far after any end date gives the
        ' range message instead. Each call opens a fresh dialog, so the second call starts from
        ' the dialog's defaults.
        Assert.Equal({"Укажите дату начала диапазона."}, PrintFrom("MnuLRViol", Sub(f) Find(Of TextBox)(f, "tbBEG").Text = ""))
        Assert.Equal({"Неверный диапазон дат."}, PrintFrom("MnuLRViol", Sub(f) Find(Of TextBox)(f, "tbBEG").Text = "01.02.2099"))
    End Sub

    <Fact>
    Public Sub ContractTermsByPsAreShownForTheChosenBankPsAndDatesForImportAndExport()
        ' The PS gets BANK_ID 1 so that it matches the bank chosen by name below, which must have
        ' id 1 for the @BANK_ID = 1 assertion.
        Sql("UPDATE PS SET BANK_ID = 1 WHERE RESIDENT_ID = 9901")
        Dim texts As List(Of String) = PrintFrom("MnuLRContractSrok", Sub(f)
                                                                          Find(Of ComboBox)(f, "cmbResidents").SelectedIndex = 1
                                                                          Dim banks As ComboBox = Find(Of ComboBox)(f, "cmbBanks")
                                                                          ' FindStringExact returns -1 when the name is
                                                                          ' absent. That clears the selection and makes the
                                                                          ' @BANK_ID assertion fail.
                                                                          banks.SelectedIndex = banks.FindStringExact("Публичное акционерное общество ""Сбербанк России""")
                                                                          Find(Of ComboBox)(f, "cmbPS").SelectedIndex = 1
                                                                          Find(Of CheckBox)(f, "ChkOPEN_PS").Checked = True
                                                                          ' The txtDEND fields become the @D_END_BEG and
                                                                          ' @D_END_END parameters. The txtDSROK fields go into
                                                                          ' the selection formula as Date(yyyy,MM,dd) bounds
                                                                          ' on DATE_SROK.
                                                                          Find(Of TextBox)(f, "txtDEND_C").Text = "01.01.2024"
                                                                          Find(Of TextBox)(f, "txtDEND_PO").Text = "31.12.2024"
                                                                          Find(Of TextBox)(f, "txtDSROK_C").Text = "01.02.2024"
                                                                          Find(Of TextBox)(f, "txtDSROK_PO").Text = "29.02.2024"
                                                                      End Sub)
        Assert.Empty(texts)
        For Each kind As String In {"IMPORT", "EXPORT"}
            Dim shown As String = Listing("Contr_Srok_" & kind & ".rpt")
            Assert.Contains("@RESIDENT_ID = 9901", shown)
            Assert.Contains("@PS_ID = 1", shown)
            Assert.Contains("@BANK_ID = 1", shown)
            Assert.Contains("@FLAG_OPEN_PS = 1", shown)
            Assert.Contains("@D_END_BEG = " & Convert.ToString(New Date(2024, 1, 1)), shown)
            Assert.Contains("@D_END_END = " & Convert.ToString(New Date(2024, 12, 31)), shown)
            ' @DATE_END_SROK is today's date, not one of the fields filled in.
            Assert.Contains("@DATE_END_SROK = " & Convert.ToString(Date.Today), shown)
            Assert.Contains("Selection formula: 1 = 1 And {U_CRP_CHECK_SROK_" & kind & ";1.DATE_SROK} >= Date(2024,02,01) And {U_CRP_CHECK_SROK_" & kind & ";1.DATE_SROK} <= Date(2024,02,29)", shown)
        Next
    End Sub

    <Fact>
    Public Sub ContractTermsByContractAreShownForTheChosenContract()
        ' With ChkExport unticked only the import report opens. txtDEND_PO is left as the dialog
        ' has it and reaches the report as a null @D_END_END.
        Dim texts As List(Of String) = PrintFrom("MnuLRContractSrok_DOG", Sub(f)
                                                                              Find(Of ComboBox)(f, "cmbResidents").SelectedIndex = 1
                                                                              Find(Of ComboBox)(f, "cmbDOGOVOR").SelectedIndex = 1
                                                                              Find(Of CheckBox)(f, "ChkExport").Checked = False
                                                                              Find(Of TextBox)(f, "txtDEND_C").Text = "01.01.2024"
                                                                              ' RadioBtnRaspred_S_Ost shows up in the listing as
                                                                              ' @OST_NOTRASPRED = 1.
                                                                              Find(Of RadioButton)(f, "RadioBtnRaspred_S_Ost").Checked = True
                                                                          End Sub)
        Assert.Empty(texts)
        Dim shown As String = Listing("Contr_Srok_IMPORT_Dogovor.rpt")
        Assert.Contains("@RESIDENT_ID = 9901", shown)
        Assert.Contains("@DOG_ID = 1", shown)
        Assert.Contains("@D_END_BEG = " & Convert.ToString(New Date(2024, 1, 1)), shown)
        Assert.Contains("@D_END_END = (null)", shown)
        Assert.Contains("@OST_NOTRASPRED = 1", shown)
        ' No export window is open, which together with the import-only listing shows that
        ' unticking ChkExport suppresses the export report.
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) f.Text.EndsWith("экспорт товаров и экспорт услуг"))
    End Sub

    <Fact>
    Public Sub ExpectedDatesByDistributionAreShownForPaymentsAndDocuments()
        ' The payments report and the supporting-documents report both get the same contract and
        ' the two radio choices. These appear as @PRIZ_NARUSH = 1 and as the SUM_OST > 0.00
        ' selection formula.
        Dim texts As List(Of String) = PrintFrom("MnuLRD_OZHID", Sub(f)
                                                                     Find(Of ComboBox)(f, "cmbResidents").SelectedIndex = 1
                                                                     Find(Of ComboBox)(f, "cmbDOGOVOR").SelectedIndex = 1
                                                                     Find(Of RadioButton)(f, "RadioBtnRaspred_S_Ost").Checked = True
                                                                     Find(Of RadioButton)(f, "RadioBtnSrok_Out").Checked = True
                                                                 End Sub)
        Assert.Empty(texts)
        For Each kind As String In {"OPLATA", "SPR_CONFIRM"}
            Dim shown As String = Listing("Contr_D_OZHID_" & kind & ".rpt")
            Assert.Contains("@DOG_ID = 1", shown)
            Assert.Contains("@PRIZ_NARUSH = 1", shown)
            Assert.Contains("Selection formula: {U_CRP_CHECK_D_OZHID_" & kind & ";1.SUM_OST} > 0.00", shown)
        Next
    End Sub

    <Fact>
    Public Sub StatusBarWarnsOfCertificatesWithinTheWarningDaysWhileAutoControlIsOn()
        ' A certificate of currency operations not yet in the bank, its term (15 days) in 10 days.
        Sql("INSERT INTO SPR_VAL_OPR (RESIDENT_ID, SPR_ID, NPP, PS_ID, D_SPR) VALUES (9901, 1, 1, 1, '" & Day(-5) & "')")
        ' The certificate dated five days ago has a 15-day term, so 10 days are left. A 5-day
        ' window (10 > 5) shows nothing; a 15-day window (10 ≤ 15) shows the warning.
        Item("MnuTunerWarn5").PerformClick()
        VELVATIX.FrmMain.CheckWarning()
        ' With no warning the panel text is empty and the status bar hides its panels; with a
        ' warning the panels are shown.
        Assert.Equal("", VELVATIX.FrmMain.FStatusBarPanel.Text)
        Assert.False(VELVATIX.FrmMain.FStatusBar.ShowPanels)
        Item("MnuTunerWarn15").PerformClick()
        VELVATIX.FrmMain.CheckWarning()
        Assert.StartsWith(WarnText, VELVATIX.FrmMain.FStatusBarPanel.Text)
        Assert.True(VELVATIX.FrmMain.FStatusBar.ShowPanels)
        ' Switched off, the lists' check shows nothing.
        Item("MnuAutoWarnOff").PerformClick()
        ' The panel is cleared by hand so that the assertion sees only what this call writes, not
        ' the warning left by the previous call.
        VELVATIX.FrmMain.FStatusBarPanel.Text = ""
        VELVATIX.FrmMain.CheckWarning(0, "117_1_3")
        Assert.Equal("", VELVATIX.FrmMain.FStatusBarPanel.Text)
    End Sub

    <Fact>
    Public Sub EachWarningKindFindsOnlyItsOwnDocuments()
        ' The next term of a supporting document (the 15th of a month) on or after today; the other kinds' terms
        ' (15 days after the operation or signing) on the same day.
        Dim term As Date = New Date(Date.Today.Year, Date.Today.Month, 15)
        ' If today is past the 15th, the term moves to the 15th of next month; on the 15th itself
        ' the term is today and the window is 0 days. For example, on the 20th of a 31-day month
        ' the term is 26 days away.
        If term < Date.Today Then term = term.AddMonths(1)
        ' The window is set to exactly the number of days until the term, so documents whose term
        ' falls on that day are the boundary case that must still warn.
        VELVATIX.FrmReportViewer.intWarnDays = (term - Date.Today).Days
        ' SPR_RUB and PS_MOD get an operation or signing date 15 days before the term, so their
        ' 15-day terms fall on it.
        Dim before As String = term.AddDays(-15).ToString("yyyy-MM-dd")
        ' The SPR_CONFIRM document is dated the term minus one month minus 14 days, which is
        ' always the 1st of the month before the term's month.
        For Each k As String() In {New String() {"258_2_4", "INSERT INTO SPR_CONFIRM (RESIDENT_ID, PS_ID, KODD, D_DOC) VALUES (9901, 1, '01_01', '" & term.AddMonths(-1).AddDays(-14).ToString("yyyy-MM-dd") & "')"},
                                   New String() {"258_2_7", "INSERT INTO SPR_RUB (RESIDENT_ID, SPR_ID, NPP, PS_ID, D_ZACH) VALUES (9901, 1, 1, 1, '" & before & "')"},
                                   New String() {"117_4_10", "INSERT INTO PS_MOD (RESIDENT_ID, PS_ID, MOD_ID, D_SIGN_PEREOF) VALUES (9901, 1, 1, '" & before & "')"}}
            ' Rows of earlier kinds stay in the database as the loop goes on. So each empty result
            ' before the insert shows that the kind ignores the other kinds' documents, and the
            ' warning after the insert comes from its own row.
            VELVATIX.FrmMain.FStatusBarPanel.Text = ""
            ' The participant is passed as 9901 here, where the other status-bar checks pass 0.
            VELVATIX.FrmMain.CheckWarning(9901, k(0))
            Assert.Equal("", VELVATIX.FrmMain.FStatusBarPanel.Text)
            Sql(k(1))
            VELVATIX.FrmMain.CheckWarning(9901, k(0))
            Assert.StartsWith(WarnText, VELVATIX.FrmMain.FStatusBarPanel.Text)
        Next
    End Sub

    <Fact>
    Public Sub StatusBarWarnsOfPsWithTheObligationDeadlineNearAndOfPsToReRegister()
        ' The contract's obligations end in 20 days.
        Item("MnuTunerWarnDZIO15").PerformClick()
        ' Day(20) puts the contract's end 20 days ahead: outside a 15-day window, inside a 30-day
        ' one.
        VELVATIX.FrmMain.CheckWarningDZIO(0)
        Assert.Equal("", VELVATIX.FrmMain.FStatusBarPanel.Text)
        Item("MnuTunerWarnDZIO30").PerformClick()
        VELVATIX.FrmMain.CheckWarningDZIO(0)
        Assert.StartsWith(" Внимание! Есть Паспорта сделок с истекающей датой", VELVATIX.FrmMain.FStatusBarPanel.Text)
        ' With the switch off nothing shows, even though the 30-day window still covers the
        ' contract.
        Item("MnuAutoWarnDZIOOff").PerformClick()
        VELVATIX.FrmMain.FStatusBarPanel.Text = ""
        VELVATIX.FrmMain.CheckWarningDZIO(0)
        Assert.Equal("", VELVATIX.FrmMain.FStatusBarPanel.Text)

        ' A supplement to the contract after the PS was drawn up: the PS is to be re-registered.
        VELVATIX.FrmMain.CheckWarningPS_TO_PEREOF(0)
        Assert.Equal("", VELVATIX.FrmMain.FStatusBarPanel.Text)
        ' A second row of contract 1 (DOG_NPP 2) with a supplement dated after the PS's D_PS is
        ' what makes the PS due for re-registration.
        Sql("INSERT INTO DOGOVOR (RESIDENT_ID, DOG_ID, DOG_NPP, VID_KONTR, N_KONTR, D_KONTR, N_DOPSOGL, D_DOPSOGL, KVALK) VALUES (9901, 1, 2, '1', 'К-9901', '2024-01-10', '1', '2024-03-01', '840')")
        VELVATIX.FrmMain.CheckWarningPS_TO_PEREOF(0)
        Assert.StartsWith(" Внимание! Есть Паспорта сделок, подлежащие переоформлению", VELVATIX.FrmMain.FStatusBarPanel.Text)
        ' Once switched off, the same check shows nothing even though the supplement is still
        ' there.
        Item("MnuAutoWarnPS_TO_PEREOFOff").PerformClick()
        VELVATIX.FrmMain.FStatusBarPanel.Text = ""
        VELVATIX.FrmMain.CheckWarningPS_TO_PEREOF(0)
        Assert.Equal("", VELVATIX.FrmMain.FStatusBarPanel.Text)
    End Sub

End Class
