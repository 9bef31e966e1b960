Imports System.IO
Imports System.Reflection

''' <summary>
''' VELVATIX's supporting documents (ПД) and their certificates (СПД): the PD list FrmPD with its filters,
''' card, certificate membership, legend and extended filter; the certificate list FrmSPR_CONFIRM with its filters,
''' view and print; the cards FrmSPR_CONFIRMD (258-П) and FrmSPR_CONFIRMD_138I with their checks; delete and exclude
''' (FrmSPR_CONFIRM_Q2); the card's settings; the reports and the global search, against db/56_pd.sql. The user is
''' USER1. The tests start behind the licence check: FrmMain's participant combos get participant 1 the way
''' Load_CmbResidents fills them after a passed check; its PS and documents are written here as the cards write them.
''' </summary>
Public Class VelvatixPdTests
    ''' <summary>
    ''' Shared across instances: xUnit builds a new instance of the class for each test, so the
    ''' constructor runs every time, but the Is Nothing guard below logs on and shows FrmMain only
    ''' once per process.
    ''' </summary>
    Private Shared main As VELVATIX.FrmMain
    ''' <summary>
    ''' Today's date in the dd.MM.yyyy form that the cards' date boxes take, e.g. 05.04.2024.
    ''' </summary>
    Private Shared ReadOnly Today As String = Format(Date.Now, "dd.MM.yyyy")
    ' Contract PS of kind 1 (20th character) identified by 258-П, 1000 USD until 31.12.2026; and one by 138-И.
    Private Const PS_ID As Integer = 1801
    ''' <summary>
    ''' Both PS rows inserted below point to the same contract (DOG_ID = PS_ID) and differ only in
    ''' number and PRIZ_138 ('0' for 258-П, '1' for 138-И).
    ''' </summary>
    Private Const PS_138 As Integer = 1802

    ''' <summary>
    ''' Runs before every test and rebuilds the participant's contract, PS and document rows, so
    ''' each test starts from the same five documents whatever the previous test changed or deleted.
    ''' </summary>
    Public Sub New()
        If main Is Nothing Then
            ' The settings file gets a unique name under the temp folder, so settings saved by one
            ' run (see CardSettingsAreKeptAcrossRestarts) are not read back by another.
            Logon("USER1", "user1", Path.Combine(Path.GetTempPath(), "velvatix_pd_" & Guid.NewGuid().ToString("N") & ".SET"))
            Run("Common", "ReadRegionalOptions")   ' as VK.AppMain's CheckNumbersOptions does
            main = ShowMain()
        End If
        ' Reset on every test, because the shared state outlives a single test.
        SetGlobal("gUserRole", "USER")
        ' The warnings after each reload (U_WARNING_*) belong to the control tests: not asked for here.
        VELVATIX.FrmReportViewer.blnWarnAuto = False
        ' The nine duplicate-check flags go back to "0" each time: DuplicateDocumentIsReported
        ' sets two of them to "7" and CardSettingsAreKeptAcrossRestarts reloads DoubleN_GTD, so
        ' without this reset their values would leak into later tests.
        For Each name As String In {"PS", "D_DOC", "KODD", "DIRECTION", "N_GTD", "VALP", "SUMP", "VALK", "SUMK"}
            SetGlobal("blnTunerSPR_CONFIRMDDouble" & name, "0")
        Next
        ' This removes every document of participant 1, not only those of the two PS, so the one
        ' without a PS is rebuilt too.
        Query("DELETE FROM SPR_CONFIRM WHERE RESIDENT_ID = 1")
        Query("DELETE FROM PS WHERE RESIDENT_ID = 1 AND PS_ID IN (@p0, @p1)", PS_ID, PS_138)
        ' The contract is rebuilt as well, because DateOutOfThePsTermsIsReported moves its D_END
        ' to 2024-01-21; re-inserting it restores 2026-12-31.
        Query("DELETE FROM DOGOVOR WHERE RESIDENT_ID = 1 AND DOG_ID = @p0", PS_ID)
        ' The contract is in 840 for 1000, the limit that SumBeyondThePsIsReported goes past.
        Query("INSERT INTO DOGOVOR (RESIDENT_ID, DOG_ID, DOG_NPP, VID_KONTR, N_KONTR, D_KONTR, PARTNER_ID, KVALK, SUMK, D_END) " &
              "VALUES (1, @p0, 1, '1', 'K-18', '2024-01-05', 1, '840', 1000, '2026-12-31')", PS_ID)
        ' D_PS 2024-01-10 is the signing date that DateOutOfThePsTermsIsReported undercuts with
        ' 05.01.2024.
        Query("INSERT INTO PS (RESIDENT_ID, PS_ID, DOG_ID, DOG_NPP, N_PS, D_PS, PRIZ_138, KVALK, SUMK, BANK_ID, PARTNER_ID, D_END) VALUES " &
              "(1, @p0, @p0, 1, '24010018/1481/0000/1/1', '2024-01-10', '0', '840', 1000, 1, 1, '2026-12-31'), " &
              "(1, @p1, @p0, 1, '24010019/1481/0000/1/1', '2024-01-10', '1', '840', 1000, 1, 1, '2026-12-31')", PS_ID, PS_138)
        ' Certificate 1 of the 258-П PS with two documents, one document of it outside any certificate, one document
        ' without a PS, and certificate 1 of the 138-И PS.
        Query("INSERT INTO SPR_CONFIRM (RESIDENT_ID, PS_ID, SPR_ID, NPP, PRIZ_138, BANK_ID, KODD, D_DOC, N_GTD, VALP, SUMP, " &
              "VALK, SUMK, KKURS, D_PRED) VALUES " &
              "(1, @p0, 1, 1, '0', 1, '01_3', '2024-01-20', 'GTD-1', '840', 100, '840', 100, 1, '2024-02-01'), " &
              "(1, @p0, 1, 2, '0', 1, '03_3', '2024-01-25', NULL, '840', 200, '840', 200, 1, '2024-02-01'), " &
              "(1, @p0, NULL, 1, '0', 1, '01_3', '2024-03-01', 'GTD-2', '840', 50, '840', 50, 1, NULL), " &
              "(1, NULL, NULL, NULL, '0', NULL, '03_3', '2024-03-05', NULL, '978', 30, '978', 30, 1, NULL), " &
              "(1, @p1, 1, 1, '1', 1, '01_3', '2024-04-01', 'GTD-3', '840', 70, '840', 70, 1, '2024-04-10')", PS_ID, PS_138)
        ' Called after the rows exist, so the participant and PS combos are filled from this run's
        ' data.
        ChooseParticipant()
        Using New DialogAnswer()
            ' Puts FrmMain's PS combo on the 258-П PS, which the PD list's current-PS filter and
            ' most tests work on; OpenCertificate moves it elsewhere with Position_InCmbPS.
            VELVATIX.FrmMain.Load_CmbPS(PS_ID)
        End Using
    End Sub

    ' Presses a button of a dialog (a button on a tab page clicks only while its page is shown, as for a user).
    Private Shared Sub Press(f As Control, name As String)
        ' Find fails the test if no button of that name exists on the form.
        Dim b As Button = Find(Of Button)(f, name)
        Dim c As Control = b
        ' The walk goes all the way up to the form, so a button on a page nested inside another
        ' tab control gets every enclosing page selected, outer ones included.
        Do While c IsNot Nothing
            ' A TabPage's parent is its TabControl; selecting the page makes the button visible,
            ' which PerformClick needs in order to click.
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        Loop
        b.PerformClick()
    End Sub

    ' Fills a card, presses its save button (cmdAdd), then closes it.
    Private Shared Function Save(fill As Action(Of Form)) As Action(Of Form)
        ' Order matters: the fields are filled before cmdAdd is pressed so the save reads the
        ' test's values, and Close comes last so the card does not stay open once the save has
        ' run.
        Return Later(Sub(f)
                         fill(f)
                         Press(f, "cmdAdd")
                         f.Close()
                     End Sub)
    End Function

    ' The question dialog (FrmSPR_CONFIRM_Q, _Q2, FrmPD_Q): ticks a radio button if asked, presses one button.
    Private Shared Function Pick(button As String, Optional radio As String = Nothing) As Action(Of Form)
        ' The radio button is ticked before the press, so the button acts on that choice; with
        ' radio left Nothing, whatever the dialog ticks itself is kept.
        Return Later(Sub(f)
                         If radio IsNot Nothing Then Find(Of RadioButton)(f, radio).Checked = True
                         Press(f, button)
                     End Sub)
    End Function

    ''' <summary>
    ''' Picks the first item whose text starts with text; if no item matches, the assertion fails
    ''' and names the combo and the text.
    ''' </summary>
    Private Shared Sub Choose(f As Form, combo As String, text As String)
        Dim c As ComboBox = Find(Of ComboBox)(f, combo)
        ' FindString is a case-insensitive prefix search, so "Справка № 1" would also pick
        ' "Справка № 10" if that came first in the list; a miss returns -1, which clears the
        ' selection before the assertion fails.
        c.SelectedIndex = c.FindString(text)
        Assert.True(c.SelectedIndex >= 0, combo & ": " & text)
    End Sub

    ' A list opened from FrmMain's Документы / Справки menu; the click runs FrmMain's RunFrmX.
    Private Shared Function OpenList(menuName As String, field As String) As Form
        Menu(main, menuName).PerformClick()
        ' Lets the form created by the menu click finish loading before its field is read.
        Application.DoEvents()
        ' Reads FrmMain's field by name through reflection, whether it is public or not and shared
        ' or instance, so FFrmPD and FFrmSPR_CONFIRM are both reached; an unknown name leaves
        ' GetField returning Nothing and the call throws.
        Dim list As Form = CType(main.GetType().GetField(field, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance).GetValue(main), Form)
        Assert.Same(main, list.MdiParent)
        ' The global is set by hand to the Tag of the list just opened; FrmMain's ButtonAddClick,
        ' ButtonEditClick and ButtonDeleteClick, used below, take no form argument.
        SetGlobal("strLastMDIForm", CStr(list.Tag))
        Return list
    End Function

    ''' <summary>
    ''' Row counts read through this DataView reflect its current filter, which is what the filter
    ''' tests compare.
    ''' </summary>
    Private Shared Function Rows(grid As DataGrid) As DataView
        Return CType(grid.DataSource, DataView)
    End Function

    ' Makes the grid row of document pd the current one.
    Private Shared Sub GoRow(grid As DataGrid, pd As Integer)
        ' Looks in view order, after sorting and filtering, so a document hidden by the current
        ' filter is not found and the test fails with the exception below.
        Dim v As DataView = Rows(grid)
        For i As Integer = 0 To v.Count - 1
            ' CurrentRowIndex takes the view's index, which is the grid's row position.
            If CInt(v(i)("PD_ID")) = pd Then grid.CurrentRowIndex = i : Return
        Next
        Throw New Exception("PD " & pd & " not in the grid")
    End Sub

    ''' <summary>
    ''' &lt;=&gt; is MySQL's NULL-safe equality, so a NULL spr matches the document outside any
    ''' certificate, where plain = would match nothing. Example: PdId(PS_ID, Nothing, 1) gives the
    ''' GTD-2 row and PdId(PS_ID, 1, 2) the second document of certificate 1. Rows(0) throws if no
    ''' row matches.
    ''' </summary>
    Private Shared Function PdId(ps As Object, spr As Object, npp As Integer) As Integer
        Return CInt(Query("SELECT PD_ID FROM SPR_CONFIRM WHERE RESIDENT_ID = 1 AND PS_ID <=> @p0 AND SPR_ID <=> @p1 AND NPP = @p2",
                          ps, spr, npp).Rows(0)(0))
    End Function

    ' The PD list (Документы → Подтверждающие документы), read anew as Обновить reads it when it was open already.
    Private Shared Function OpenPD() As Form
        Dim list As Form = OpenList("MnuPD", "FFrmPD")
        ' Clears any filter left from an earlier test, so every test starts from all five
        ' documents.
        VELVATIX.FrmPD.SetFiltr_All()
        Return list
    End Function

    ' The certificate list on PS ps with certificate spr chosen in its combo (0: all of the PS).
    Private Shared Function OpenCertificate(ps As Integer, spr As Integer) As Form
        ' Returns the list with its grid loaded for PS ps.
        Dim list As Form
        Using answer As New DialogAnswer()
            ' The PS is positioned before the list opens, so the list loads that PS's
            ' certificates.
            VELVATIX.FrmMain.Position_InCmbPS(ps)
            list = OpenList("MnuSPR_CONFIRM", "FFrmSPR_CONFIRM")
            VELVATIX.FrmSPR_CONFIRM.Load_Cmb(spr)
            Application.DoEvents()
            ' The list must open on the chosen PS without any message box.
            Assert.Empty(answer.Texts)
        End Using
        Return list
    End Function

    ' Fills a document on the card: dated 25.01.2024, kind 01_3, 10 USD.
    Private Shared Sub FillDoc(f As Form, Optional sum As String = "10", Optional dDoc As String = "25.01.2024")
        ' Defaults: dated 25.01.2024, between the PS signing (10.01.2024) and the contract end
        ' (31.12.2026); N_GTD GTD-9, a number none of the seeded documents has.
        Find(Of TextBox)(f, "tbD_DOC").Text = dDoc
        Choose(f, "cmbKODD", "01_3")
        Choose(f, "cmbVALP", "840")
        ' The same sum goes into the payment and the contract fields at rate 1, so both amounts
        ' agree; e.g. 10 in 840 on each side.
        Find(Of TextBox)(f, "tbSUMP").Text = sum
        Choose(f, "cmbVALK", "840")
        Find(Of TextBox)(f, "tbSUMK").Text = sum
        Find(Of TextBox)(f, "tbKKURS").Text = "1"
        Find(Of TextBox)(f, "tbN_GTD").Text = "GTD-9"
    End Sub

    <Fact>
    Public Sub PdListShowsEveryDocumentAndFilters()
        Dim list As Form = OpenPD()
        Dim g As DataGrid = VELVATIX.FrmPD.FGrid
        Assert.Equal(5, Rows(g).Count)
        VELVATIX.FrmPD.SetFiltr_CurPSOutSPR()
        Assert.Equal(1, Rows(g).Count)
        Assert.Equal("GTD-2", CStr(Rows(g)(0)("N_GTD")))
        VELVATIX.FrmPD.SetFiltr_InSPR()
        Assert.Equal(3, Rows(g).Count)
        VELVATIX.FrmPD.SetFiltrPS_Contract_1()
        Assert.Equal(4, Rows(g).Count)
        VELVATIX.FrmPD.SetFiltrBezPS_Contract_All()
        Assert.Equal(1, Rows(g).Count)
        ' The violations filter keeps all five rows.
        VELVATIX.FrmPD.SetFiltr_Viol()
        Assert.Equal(5, Rows(g).Count)
        VELVATIX.FrmPD.SetFiltr_All()
        Assert.Equal(5, Rows(g).Count)
    End Sub

    <Fact>
    Public Sub PdLegendAndExtendedFilter()
        ' Checks the legend from the PD list and its extended filter.
        Dim list As Form = OpenPD()
        ' The legend is answered with Cancel; exactly one box text is expected.
        Using answer As New DialogAnswer(DialogResult.Cancel)
            Menu(list, "MnuColorShowLeg").PerformClick()
            Assert.Equal(1, answer.Texts.Count)
        End Using
        ' Opening the legend from the PD list sets the legend form's PD flag.
        Assert.True(VELVATIX.FrmLegenda_SPR_PD.Flag_PD)
        ' The extended filter: documents of kind 03_3 only.
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   ' The tick and the press happen inside the filter
                                                   ' dialog before it closes.
                                                   Dim k As CheckedListBox = Find(Of CheckedListBox)(f, "ChkLstBoxKODD")
                                                   k.SetItemChecked(k.FindStringExact("03_3"), True)
                                                   Press(f, "btnFilter")
                                               End Sub))
            Menu(list, "MnuFiltrEnh").PerformClick()
        End Using
        Application.DoEvents()
        Dim g As DataGrid = VELVATIX.FrmPD.FGrid
        ' Two seeded documents have kind 03_3: the second of certificate 1 and the one without a
        ' PS.
        Assert.Equal(2, Rows(g).Count)
        Assert.Equal("03_3", CStr(Rows(g)(0)("KODD")))
        VELVATIX.FrmPD.SetFiltr_All()
    End Sub

    <Fact>
    Public Sub PdIsCorrectedInItsCard()
        OpenPD()
        ' The second document of certificate 1 of the 258-П PS.
        Dim pd As Integer = PdId(PS_ID, 1, 2)
        GoRow(VELVATIX.FrmPD.FGrid, pd)
        Using answer As New DialogAnswer(Save(Sub(f) Find(Of TextBox)(f, "tbPrim").Text = "исправлен"), DialogResult.OK)
            ' FrmMain's edit handler acts on the list named by strLastMDIForm, here the PD list.
            VELVATIX.FrmMain.ButtonEditClick()
        End Using
        Assert.Equal("исправлен", CStr(Query("SELECT PRIM FROM SPR_CONFIRM WHERE PD_ID = @p0", pd).Rows(0)(0)))
    End Sub

    ' The card opens on its first tab, Основная информация, drawn (its placeholder page taken out in Load).
    <Fact>
    Public Sub PdCardOpensOnItsFirstTabDrawn()
        ' Only the first tab's visibility is checked; the card is closed without saving.
        OpenPD()
        GoRow(VELVATIX.FrmPD.FGrid, PdId(PS_ID, Nothing, 1))
        ' Captured inside the callback, while the card is still open; TabPage.Visible is true only
        ' for the selected page of a shown form.
        Dim shown As Boolean = False
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   shown = Find(Of TabPage)(f, "TabPageGeneral").Visible
                                                   f.Close()
                                               End Sub))
            VELVATIX.FrmMain.ButtonEditClick()
        End Using
        Assert.True(shown)
    End Sub

    <Fact>
    Public Sub PdOutsideACertificateIsCorrectedInItsCard()
        OpenPD()
        Dim pd As Integer = PdId(PS_ID, Nothing, 1)
        GoRow(VELVATIX.FrmPD.FGrid, pd)
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  ' 60 replaces the seeded 50 on both sides.
                                                  Find(Of TextBox)(f, "tbSUMP").Text = "60"
                                                  Find(Of TextBox)(f, "tbSUMK").Text = "60"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
        End Using
        Dim t As DataTable = Query("SELECT SUMK, SPR_ID, D_PRED FROM SPR_CONFIRM WHERE PD_ID = @p0", pd)
        Assert.Equal(60D, CDec(t.Rows(0)("SUMK")))
        ' Saving the card must not put the document into a certificate: SPR_ID and D_PRED stay
        ' NULL.
        Assert.True(IsDBNull(t.Rows(0)("SPR_ID")) AndAlso IsDBNull(t.Rows(0)("D_PRED")))
    End Sub

    <Fact>
    Public Sub PdIsIncludedIntoANewCertificateAndRemoved()
        ' Adds the free document to a new certificate, then takes it out again.
        Dim pd As Integer = PdId(PS_ID, Nothing, 1)
        ' The document's date is moved back to 2012 so that it can precede a certificate dated
        ' 01.04.2012.
        Query("UPDATE SPR_CONFIRM SET D_DOC = '2012-03-01' WHERE PD_ID = @p0", pd)
        Dim list As Form = OpenPD()
        GoRow(VELVATIX.FrmPD.FGrid, pd)
        ' FrmPD_Q offers the next number (2) and today's date; a 258-П document goes into a certificate dated before
        ' the 138-И start only, so the date is set back.
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Find(Of TextBox)(f, "tbD_PRED").Text = "01.04.2012"
                                                   Press(f, "cmdAddSPR")
                                               End Sub), DialogResult.OK, DialogResult.OK)
            Menu(list, "MnuSPRAdd").PerformClick()
        End Using
        Dim t As DataTable = Query("SELECT SPR_ID, NPP FROM SPR_CONFIRM WHERE PD_ID = @p0", pd)
        ' The PS had only certificate 1, so the new one is number 2, and the document is its first
        ' (NPP 1).
        Assert.Equal(2, CInt(t.Rows(0)("SPR_ID")))
        Assert.Equal(1, CInt(t.Rows(0)("NPP")))
        ' Excluded again from the list's menu.
        GoRow(VELVATIX.FrmPD.FGrid, pd)
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            ' Removing the document from its certificate clears SPR_ID again but keeps the row.
            Menu(list, "MnuSPRAddCurRemove").PerformClick()
        End Using
        Assert.True(IsDBNull(Query("SELECT SPR_ID FROM SPR_CONFIRM WHERE PD_ID = @p0", pd).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub PdIsIncludedIntoAnExistingCertificateAndGoesToIt()
        ' Certificate 1 is dated 01.05.2012 and the document 01.04.2012, so the document precedes
        ' its certificate, as the previous test needs for a 258-П document.
        Query("UPDATE SPR_CONFIRM SET D_PRED = '2012-05-01' WHERE RESIDENT_ID = 1 AND PS_ID = @p0 AND SPR_ID = 1", PS_ID)
        Dim list As Form = OpenPD()
        Dim pd As Integer = PdId(PS_ID, Nothing, 1)
        Query("UPDATE SPR_CONFIRM SET D_DOC = '2012-04-01' WHERE PD_ID = @p0", pd)
        ' The grid is reloaded because OpenPD read the rows before the date was changed.
        VELVATIX.FrmPD.Load_Grid(pd)
        GoRow(VELVATIX.FrmPD.FGrid, pd)
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Find(Of RadioButton)(f, "RadioBtnOldSPR").Checked = True
                                                   Choose(f, "cmbSPR_CONFIRM", "Справка № 1")
                                                   Press(f, "cmdAddSPR")
                                               End Sub), DialogResult.OK, DialogResult.OK)
            Menu(list, "MnuSPRAdd").PerformClick()
        End Using
        Dim t As DataTable = Query("SELECT SPR_ID, NPP, D_PRED FROM SPR_CONFIRM WHERE PD_ID = @p0", pd)
        Assert.Equal(1, CInt(t.Rows(0)("SPR_ID")))
        ' Certificate 1 already held documents 1 and 2, so the added one becomes number 3.
        Assert.Equal(3, CInt(t.Rows(0)("NPP")))
        ' Перейти к Справке: the certificate list opens on certificate 1 with this document current.
        VELVATIX.FrmPD.Load_Grid(pd)
        GoRow(VELVATIX.FrmPD.FGrid, pd)
        Menu(list, "MnuGoSPR").PerformClick()
        Application.DoEvents()
        Assert.True(VELVATIX.FrmMain.FFrmSPR_CONFIRM.Visible)
        ' Run calls into the program's REFRESH module; the certificate combo must show certificate
        ' 1 and the grid's current row must be this document.
        Assert.Equal(1, CInt(Run("VELVATIX.REFRESH", "GetCurSPR_CONFIRM_ID_From_Cmb")))
        Assert.Equal(pd, CInt(Run("VELVATIX.REFRESH", "GetCurSPR_CONFIRM_PD_ID")))
    End Sub

    <Fact>
    Public Sub CertificateListFiltersViewAndPrint()
        ' Only the second document of certificate 1 is flagged ready, so the ready filter keeps 1
        ' of the 2 rows.
        Query("UPDATE SPR_CONFIRM SET FLAG_READY_TO_BANK = '*' WHERE RESIDENT_ID = 1 AND PS_ID = @p0 AND SPR_ID = 1 AND NPP = 2", PS_ID)
        Dim list As Form = OpenCertificate(PS_ID, 0)
        Dim g As DataGrid = VELVATIX.FrmSPR_CONFIRM.FGrid
        ' 2 rows, not 3: the PS's document outside any certificate is not listed here.
        Assert.Equal(2, Rows(g).Count)
        VELVATIX.FrmSPR_CONFIRM.SetFiltr_FlagReady()
        Assert.Equal(1, Rows(g).Count)
        VELVATIX.FrmSPR_CONFIRM.SetFiltr_NotCalc()
        Assert.Equal(2, Rows(g).Count)
        VELVATIX.FrmSPR_CONFIRM.SetFiltr_NotBank()
        Assert.Equal(2, Rows(g).Count)
        ' No document has D_UNLOAD set, so the unload filter is empty.
        VELVATIX.FrmSPR_CONFIRM.SetFiltr_Unload()
        Assert.Equal(0, Rows(g).Count)
        VELVATIX.FrmSPR_CONFIRM.SetFiltr_Warn()
        Assert.Equal(0, Rows(g).Count)
        VELVATIX.FrmSPR_CONFIRM.SetFiltr_Viol()
        Assert.Equal(2, Rows(g).Count)
        Menu(list, "MnuFiltrAll").PerformClick()
        ' View and print the certificate chosen in the combo (258-П: report SPR_CONFIRM).
        VELVATIX.FrmSPR_CONFIRM.Load_Cmb(1)
        VELVATIX.FrmSPR_CONFIRM.ViewSPR()
        Dim text As String = VELVATIX.FrmReportViewer.Viewer.Text
        Assert.Contains("SPR_CONFIRM.rpt", text)
        Assert.Contains("@SPR_ID = 1", text)
        ' Printing is counted by files in the temp folder: exactly one new file matching the
        ' pattern is expected.
        Dim before As Integer = Directory.GetFiles(Path.GetTempPath(), "SPR_CONFIRM_*.prn.txt").Length
        VELVATIX.FrmSPR_CONFIRM.PrintSPR()
        Assert.Equal(before + 1, Directory.GetFiles(Path.GetTempPath(), "SPR_CONFIRM_*.prn.txt").Length)
        ' A certificate of the 138-И PS prints on its own form; Сервис → Настройка: without signatures (section 7)
        ' and without the bank's details (section 9).
        Menu(main, "MnuPrintSignSPR_PD_No").PerformClick()
        Menu(main, "MnuPrintBankInfoSPR_PD_No").PerformClick()
        OpenCertificate(PS_138, 1)
        VELVATIX.FrmSPR_CONFIRM.ViewSPR()
        text = VELVATIX.FrmReportViewer.Viewer.Text
        ' Both settings are switched back on before the assertions, so a failed assertion does not
        ' leave them off for later tests.
        Menu(main, "MnuPrintSignSPR_PD_Yes").PerformClick()
        Menu(main, "MnuPrintBankInfoSPR_PD_Yes").PerformClick()
        Assert.Contains("SPR_CONFIRM_138I", text)
        ' Sections 7 and 9 show as indexes 6 and 8, one less each: the viewer counts from zero.
        Assert.Contains("Suppressed sections (index): 6, 8", text)
    End Sub

    <Fact>
    Public Sub CertificateListExtendedFilter()
        Dim list As Form = OpenCertificate(PS_ID, 0)
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Dim k As CheckedListBox = Find(Of CheckedListBox)(f, "ChkLstBoxKODD")
                                                   k.SetItemChecked(k.FindStringExact("01_3"), True)
                                                   Press(f, "btnFilter")
                                               End Sub))
            Menu(list, "MnuFiltrEnh").PerformClick()
        End Using
        Application.DoEvents()
        ' Among the PS's documents in certificates, only the first of certificate 1 has kind 01_3.
        Assert.Equal(1, Rows(VELVATIX.FrmSPR_CONFIRM.FGrid).Count)
        Menu(list, "MnuFiltrAll").PerformClick()
    End Sub

    <Fact>
    Public Sub CertificateOf258PIsAdded()
        OpenCertificate(PS_ID, 0)
        Dim number As String = Nothing
        ' The question dialog is answered with "add a certificate" of 258-П; the card follows,
        ' then three OKs for further boxes.
        Using answer As New DialogAnswer(Pick("cmdSPR", "RadioBtn_258P"),
                                         Save(Sub(f)
                                                  number = Find(Of TextBox)(f, "tbNumberSpravki").Text
                                                  FillDoc(f)
                                                  Find(Of ComboBox)(f, "cmbFIOUpolnomR1").Text = "Петров П.П."
                                                  Find(Of TextBox)(f, "tbDOLUpolnomR1").Text = "Директор"
                                              End Sub), DialogResult.OK, DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
        End Using
        ' The card offers 2, one more than the PS's only certificate.
        Assert.Equal("2", number)
        Dim t As DataTable = Query("SELECT PRIZ_138, SUMK, BANK_ID FROM SPR_CONFIRM WHERE RESIDENT_ID = 1 AND PS_ID = @p0 AND SPR_ID = 2", PS_ID)
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("0", CStr(t.Rows(0)("PRIZ_138")))
        ' BANK_ID 1 is the bank of the seeded PS.
        Assert.Equal(1, CInt(t.Rows(0)("BANK_ID")))
        ' The participant's signer is kept among its authorised persons.
        Assert.Equal("Петров П.П.", CStr(Query("EXECUTE U_SPR_CONFIRM_SELECT_BY_ID @RESIDENT_ID = 1, @PS_ID = @p0, @SPR_ID = 2", PS_ID).Rows(0)("FIO_RES_1")))
    End Sub

    <Fact>
    Public Sub DocumentOf138IIsAddedToItsCertificate()
        OpenCertificate(PS_138, 1)
        ' 05.04.2024 is after the seeded 138-И document of 01.04.2024.
        Using answer As New DialogAnswer(Pick("cmdDOC"), Save(Sub(f) FillDoc(f, "20", "05.04.2024")),
                                         DialogResult.OK, DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
        End Using
        Dim t As DataTable = Query("SELECT PRIZ_138, NPP FROM SPR_CONFIRM WHERE RESIDENT_ID = 1 AND PS_ID = @p0 AND SPR_ID = 1 ORDER BY NPP", PS_138)
        Assert.Equal(2, t.Rows.Count)
        ' Ordered by NPP, the new document is second and carries PRIZ_138 '1' like its PS.
        Assert.Equal("1", CStr(t.Rows(1)("PRIZ_138")))
    End Sub

    <Fact>
    Public Sub DocumentIsCorrectedAndItsUnloadDateCleared()
        ' Both documents of certificate 1 get an unload date, so the clear can be checked on the
        ' whole certificate.
        Query("UPDATE SPR_CONFIRM SET D_UNLOAD = NOW() WHERE RESIDENT_ID = 1 AND PS_ID = @p0 AND SPR_ID = 1", PS_ID)
        OpenCertificate(PS_ID, 1)
        Dim pd As Integer = PdId(PS_ID, 1, 2)
        GoRow(VELVATIX.FrmSPR_CONFIRM.FGrid, pd)
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  Find(Of TextBox)(f, "tbSUMP").Text = "250"
                                                  Find(Of TextBox)(f, "tbSUMK").Text = "250"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
        End Using
        ' The edit must be saved even though the document was already unloaded.
        Assert.Equal(250D, CDec(Query("SELECT SUMK FROM SPR_CONFIRM WHERE PD_ID = @p0", pd).Rows(0)(0)))
        GoRow(VELVATIX.FrmSPR_CONFIRM.FGrid, pd)
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   ' The card is only used to press the clear button,
                                                   ' then closed.
                                                   Press(f, "BtnClrD_UnLoad")
                                                   f.Close()
                                               End Sub), DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
        End Using
        ' Zero rows for the whole participant means neither of the two documents stamped above
        ' keeps its date.
        Assert.Equal(0, Query("SELECT PD_ID FROM SPR_CONFIRM WHERE RESIDENT_ID = 1 AND D_UNLOAD IS NOT NULL").Rows.Count)
    End Sub

    <Fact>
    Public Sub DocumentOf138IIsCorrectedInItsCard()
        OpenCertificate(PS_138, 1)
        Dim pd As Integer = PdId(PS_138, 1, 1)
        GoRow(VELVATIX.FrmSPR_CONFIRM.FGrid, pd)
        Using answer As New DialogAnswer(Save(Sub(f) Find(Of TextBox)(f, "tbPrim").Text = "по 138-И"), DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
        End Using
        Assert.Equal("по 138-И", CStr(Query("SELECT PRIM FROM SPR_CONFIRM WHERE PD_ID = @p0", pd).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub DocumentAndThenCertificateAreDeleted()
        OpenCertificate(PS_ID, 1)
        Dim pd As Integer = PdId(PS_ID, 1, 2)
        Dim other As Integer = PdId(PS_ID, 1, 1)
        GoRow(VELVATIX.FrmSPR_CONFIRM.FGrid, pd)
        ' cmdDOC in the question dialog deletes only the current row; the first document of
        ' certificate 1 must stay.
        Using answer As New DialogAnswer(Pick("cmdDOC"), DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
        End Using
        Assert.Equal(0, Query("SELECT 1 FROM SPR_CONFIRM WHERE PD_ID = @p0", pd).Rows.Count)
        Assert.Equal(1, Query("SELECT 1 FROM SPR_CONFIRM WHERE PD_ID = @p0", other).Rows.Count)
        ' Certificate 1 is chosen again in the combo before the certificate itself is deleted.
        VELVATIX.FrmSPR_CONFIRM.Load_Cmb(1)
        Using answer As New DialogAnswer(Pick("cmdSPR"), DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
        End Using
        ' The certificate's rows are deleted, not just taken out of it.
        Assert.Equal(0, Query("SELECT 1 FROM SPR_CONFIRM WHERE RESIDENT_ID = 1 AND PS_ID = @p0 AND SPR_ID = 1", PS_ID).Rows.Count)
    End Sub

    <Fact>
    Public Sub AllDocumentsAreExcludedFromACertificate()
        OpenCertificate(PS_ID, 1)
        Using answer As New DialogAnswer(Pick("cmdRemoveAll"), DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
        End Using
        Dim t As DataTable = Query("SELECT NPP FROM SPR_CONFIRM WHERE RESIDENT_ID = 1 AND PS_ID = @p0 AND SPR_ID IS NULL ORDER BY NPP", PS_ID)
        ' The document already outside keeps NPP 1 and the two taken out follow as 2 and 3;
        ' keeping their old numbers 1 and 2 would make the last row 2 and fail.
        Assert.Equal(3, t.Rows.Count)
        Assert.Equal(3, CInt(t.Rows(2)("NPP")))
    End Sub

    ' ---------------------------------------------------------------- the card's checks
    ' Adds a document to certificate 1 of the 258-П PS; returns the texts of the boxes shown.
    Private Shared Function AddDocument(fill As Action(Of Form), ParamArray more() As Object) As List(Of String)
        ' Each call reopens certificate 1, so consecutive calls in one test start from the same
        ' list.
        OpenCertificate(PS_ID, 1)
        ' Answers in order: the question dialog chooses to add a document, then the card is filled
        ' and saved; more holds the answers for the boxes that the checks raise.
        Dim given As New List(Of Object) From {Pick("cmdDOC"), Save(fill)}
        given.AddRange(more)
        Using answer As New DialogAnswer(given.ToArray())
            VELVATIX.FrmMain.ButtonAddClick()
            ' Returning inside Using still disposes the answer after the texts are taken.
            Return answer.Texts
        End Using
    End Function

    Private Shared Function Count() As Integer
        ' Certificate 1 was seeded with 2 documents, so a count of 2 after a check means the
        ' document was not saved.
        Return Query("SELECT PD_ID FROM SPR_CONFIRM WHERE RESIDENT_ID = 1 AND PS_ID = @p0 AND SPR_ID = 1", PS_ID).Rows.Count
    End Function

    <Fact>
    Public Sub DocumentWithoutKindIsRefused()
        Dim texts As List(Of String) = AddDocument(Sub(f)
                                                        FillDoc(f)
                                                        ' Both index and text are cleared, so the kind is
                                                        ' empty whatever the combo's style.
                                                        Find(Of ComboBox)(f, "cmbKODD").SelectedIndex = -1
                                                        Find(Of ComboBox)(f, "cmbKODD").Text = ""
                                                    End Sub, DialogResult.OK)
        Assert.Contains("Отсутствует код вида документа.", texts)
        Assert.Equal(2, Count())
    End Sub

    <Fact>
    Public Sub DuplicateDocumentIsReported()
        ' Both flags are set to "7" so that the duplicate check compares N_GTD and kind; the
        ' constructor resets them to "0".
        SetGlobal("blnTunerSPR_CONFIRMDDoubleN_GTD", "7")
        SetGlobal("blnTunerSPR_CONFIRMDDoubleKODD", "7")
        Dim texts As List(Of String) = AddDocument(Sub(f)
                                                        FillDoc(f)
                                                        ' GTD-1 with kind 01_3 matches the first seeded
                                                        ' document of certificate 1.
                                                        Find(Of TextBox)(f, "tbN_GTD").Text = "GTD-1"
                                                    End Sub, DialogResult.Cancel)
        Assert.True(texts.Exists(Function(s) s.StartsWith("Выявлено дублирование информации")), String.Join(" | ", texts))
        Assert.Equal(2, Count())
    End Sub

    <Fact>
    Public Sub SumBeyondThePsIsReported()
        ' 900 alone stays within the PS's 1000, so the check must also count the 100 and 200
        ' already in certificate 1: together they reach at least 1200.
        Dim texts As List(Of String) = AddDocument(Sub(f) FillDoc(f, "900"), DialogResult.Cancel)
        Assert.True(texts.Exists(Function(s) s.Contains("превышает сумму контракта по Паспорту сделки")), String.Join(" | ", texts))
        Assert.Equal(2, Count())
    End Sub

    <Fact>
    Public Sub DateOutOfThePsTermsIsReported()
        ' Before the PS was signed (10.01.2024).
        Dim texts As List(Of String) = AddDocument(Sub(f) FillDoc(f, "10", "05.01.2024"), DialogResult.Cancel)
        ' The two spaces are part of the expected message text.
        Assert.True(texts.Exists(Function(s) s.Contains("меньше даты подписания  ПС")), String.Join(" | ", texts))
        Assert.Equal(2, Count())
        ' After the obligations ended: the contract ended 21.01.2024.
        Query("UPDATE DOGOVOR SET D_END = '2024-01-21' WHERE RESIDENT_ID = 1 AND DOG_ID = @p0", PS_ID)
        texts = AddDocument(Sub(f) FillDoc(f), DialogResult.Cancel)
        Assert.True(texts.Exists(Function(s) s.Contains("превышает дату завершения исполнения")), String.Join(" | ", texts))
        Assert.Equal(2, Count())
    End Sub

    <Fact>
    Public Sub CardSettingsAreKeptAcrossRestarts()
        ' Saves two settings on the card's settings form, then reads them back as a restart would.
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Find(Of CheckBox)(f, "chkViewMsgCHECK_SUMK_PS").Checked = False
                                                   Find(Of CheckBox)(f, "chkViewMsgDoubleN_GTD").Checked = True
                                                   Press(f, "btnSave")
                                                   f.Close()
                                               End Sub), DialogResult.OK)
            ' The form is shown modally; the callback unticks one box, ticks the other, saves and
            ' closes it.
            Call New VELVATIX.FrmTunerSPR_CONFIRMD().ShowDialog()
        End Using
        ' A restart: the settings come back from SELNEZO.SET.
        SetGlobal("blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS", "7")
        SetGlobal("blnTunerSPR_CONFIRMDDoubleN_GTD", "0")
        Run("Common", "ReadCCFEASET")
        Assert.Equal("3", CStr(GetGlobal("blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS")))
        Assert.Equal("4", CStr(GetGlobal("blnTunerSPR_CONFIRMDDoubleN_GTD")))
        ' The constructor does not reset ViewMsgCHECK_SUMK_PS, so it is put back here for later
        ' tests.
        SetGlobal("blnTunerSPR_CONFIRMDViewMsgCHECK_SUMK_PS", "7")
    End Sub

    <Fact>
    Public Sub ReportsOfDocumentsEnteredTwice()
        Dim f As New VELVATIX.FrmSPR_CONFIRM_DOUBLE
        f.Show()
        Application.DoEvents()
        Press(f, "btnPrint")
        Assert.Contains("SPR_CONFIRM_DOUBLE.rpt", VELVATIX.FrmReportViewer.Viewer.Text)
        Assert.Contains("@USER_ID = USER1", VELVATIX.FrmReportViewer.Viewer.Text)
        f.Close()
        Dim g As New VELVATIX.FrmSPR_CONFIRM_DOUBLE_GTD
        g.Show()
        Application.DoEvents()
        ' With ChkOnlyDifPS ticked, the other report (DIF_PS) is printed.
        Find(Of CheckBox)(g, "ChkOnlyDifPS").Checked = True
        Press(g, "btnPrint")
        Assert.Contains("SPR_CONFIRM_DOUBLE_GTD_DIF_PS.rpt", VELVATIX.FrmReportViewer.Viewer.Text)
        g.Close()
    End Sub

    <Fact>
    Public Sub ListsOfCertificatesAndDocumentsArePrinted()
        ' The form's shared switches are set before it is created; the title checked after Show
        ' shows which list was chosen.
        VELVATIX.FrmOTCHET_SPR.OTCHET_SPR_VAL_OPR = False
        VELVATIX.FrmOTCHET_SPR.OTCHET_SPR_RUB = False
        VELVATIX.FrmOTCHET_SPR.OTCHET_SPR_CONFIRM = True
        Dim f As New VELVATIX.FrmOTCHET_SPR
        Using answer As New DialogAnswer()
            f.Show()
            Application.DoEvents()
            Assert.Empty(answer.Texts)
        End Using
        Assert.Equal("Список Справок о подтверждающих документах", f.Text)
        Press(f, "btnPrint")
        Assert.Contains("SPR_CONFIRM_OTCHET", VELVATIX.FrmReportViewer.Viewer.Text)
        f.Close()
        Dim d As New VELVATIX.FrmOTCHET_CONFIRM_DOC
        Using answer As New DialogAnswer()
            d.Show()
            Application.DoEvents()
            Assert.Empty(answer.Texts)
        End Using
        Press(d, "btnPrint")
        Assert.Contains("CONFIRM_DOC_OTCHET", VELVATIX.FrmReportViewer.Viewer.Text)
        d.Close()
    End Sub

    <Fact>
    Public Sub DocumentIsFoundAcrossParticipants()
        ' Looked up first: the GTD-2 document outside any certificate, whose PD_ID the search must
        ' make current.
        Dim pd As Integer = PdId(PS_ID, Nothing, 1)
        OpenPD()
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Find(Of TextBox)(f, "tbN_GTD").Text = "GTD-2"
                                                   Press(f, "btnFind")
                                                   f.Close()
                                               End Sub))
            Call New VELVATIX.FrmFindConfirm().ShowDialog()
        End Using
        Application.DoEvents()
        Assert.True(VELVATIX.FrmMain.FFrmPD.Visible)
        ' Run calls into the REFRESH module for the PD list's current PD_ID.
        Assert.Equal(pd, CInt(Run("VELVATIX.REFRESH", "GetCurPD_ID")))
    End Sub
End Class
