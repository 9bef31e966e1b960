Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection

''' <summary>
''' VELVATIX's certificates: of currency operations (СВО, FrmSPR_VAL_OPR and its cards for 117-И and
''' 138-И) and of receipts of RF currency (СПВРФ, FrmSPR_RUB and FrmSPR_RUBD), opened from FrmMain's Документы menu
''' as MDI children and worked through FrmMain's Add/Edit/Delete buttons and the lists' menus, their lists from
''' Отчёты (FrmOTCHET_SPR) and their print settings, against db/55_certificates.sql. The user is USER1 of
''' db/00_base.sql. The tests start behind the licence check: FrmMain's check refuses the test participants (their
''' keys are placeholders); participant 1 is put into FrmMain's participant combos the way Load_CmbResidents does
''' after a passed check.
''' </summary>
Public Class VelvatixCertificatesTests
    ''' <summary>
    ''' Shared, so the log-on and FrmMain happen once per test run. xUnit builds a new instance for
    ''' every test, and the constructor repeats only the per-test part below.
    ''' </summary>
    Private Shared main As VELVATIX.FrmMain
    ''' <summary>
    ''' Fixed once, in the dd.MM.yyyy form the cards' date fields take and the list combo shows.
    ''' </summary>
    Private Shared ReadOnly Today As String = Format(Date.Now, "dd.MM.yyyy")

    Public Sub New()
        If main Is Nothing Then
            ' The settings file is this run's own (a child run of ExitKeepsPrintSettings is handed the parent's).
            Dim setFile As String = Environment.GetEnvironmentVariable("CERT_TESTS_SET")
            ' A GUID-named file in the temp folder, so this run's print settings start from their
            ' own file and never meet another run's.
            If setFile Is Nothing Then setFile = Path.Combine(Path.GetTempPath(), "velvatix_spr_" & Guid.NewGuid().ToString("N") & ".SET")
            ' numbers:=True also checks the regional number settings. The sums the cards show,
            ' such as 4321.00, are compared as text later.
            Logon("USER1", "user1", setFile, numbers:=True)
            ' The deadline warnings (Сервис -> Контроль сроков) are the user's choice: off here.
            VELVATIX.FrmReportViewer.blnWarnAuto = False
            main = ShowMain()
        End If
        ' The role is reset for every test, so a role set by one test does not carry into the
        ' next.
        SetGlobal("gUserRole", "USER")
        Using New DialogAnswer()
            ' Choosing the participant runs the combos' handlers. Any message box they raise is
            ' answered by the DialogAnswer around it.
            ChooseParticipant()
        End Using
    End Sub

    ' An action on a dialog, run from the dialog's own message loop so that the boxes it opens are answered.
    Private Shared Function Later(ByVal act As Action(Of Form)) As Action(Of Form)
        ' This shadows the shared Later for this class. An exception thrown inside a BeginInvoke
        ' callback surfaces in the message loop, not in the test, so the dialog's caption and the
        ' exception are printed before rethrowing.
        Return Sub(f As Form) f.BeginInvoke(New MethodInvoker(Sub()
                                                                   Try
                                                                       act(f)
                                                                   Catch ex As Exception
                                                                       Console.WriteLine("ACTION FAILED on " & f.Text & ": " & ex.ToString())
                                                                       Throw
                                                                   End Try
                                                               End Sub))
    End Function

    ' Presses a button of a dialog (a button on a tab page clicks only while its page is shown, as for a user).
    Private Shared Sub Press(f As Control, name As String)
        ' Find takes the first control with this name anywhere under the form and throws if there
        ' is none.
        Dim b As Button = Find(Of Button)(f, name)
        Dim c As Control = b
        Do While c IsNot Nothing
            ' Every TabPage on the way up is made the selected tab of its TabControl, so nested
            ' tabs are all brought forward before the click.
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        Loop
        b.PerformClick()
    End Sub

    ' Fills a card, presses its save button, then closes it.
    Private Shared Function Save(fill As Action(Of Form)) As Action(Of Form)
        ' The card is filled, saved with btnAdd, then closed. The close lets the caller's
        ' ShowDialog return even when the save was refused, as in TryNew138.
        Return Later(Sub(f)
                         fill(f)
                         Press(f, "btnAdd")
                         f.Close()
                     End Sub)
    End Function

    ' The question dialog of a list (FrmSPR_VAL_OPR_Q, FrmSPR_RUB_Q): presses one of its buttons.
    Private Shared Function Pick(button As String, Optional radio As String = Nothing) As Action(Of Form)
        Return Later(Sub(f)
                         ' The radio button is checked before the button is pressed, so the choice
                         ' is already made when the button's handler reads it.
                         If radio IsNot Nothing Then Find(Of RadioButton)(f, radio).Checked = True
                         Press(f, button)
                     End Sub)
    End Function

    Private Shared Sub Choose(f As Form, combo As String, text As String)
        Dim c As ComboBox = Find(Of ComboBox)(f, combo)
        ' FindString matches the start of an item, ignoring case, and takes the first match. For
        ' example, "Публичное" finds a bank whose name begins with it, and "13010001" finds the PS
        ' numbered 13010001/1481/0000/1/1.
        c.SelectedIndex = c.FindString(text)
        ' With no match the index is -1. The message then names the combo and the text that
        ' failed.
        Assert.True(c.SelectedIndex >= 0, combo & ": " & text)
    End Sub

    ' A list opened from FrmMain's Документы menu; the click runs FrmMain's RunFrmX.
    Private Shared Function OpenList(menuName As String, field As String) As Form
        Using New DialogAnswer()
            ' The menu click opens the list as an MDI child of FrmMain. Any message box raised on
            ' the way is answered.
            Menu(main, menuName).PerformClick()
            Application.DoEvents()
        End Using
        ' The list is kept in a FrmMain field. Both static and instance flags are given, so the
        ' field is found either way.
        Dim list As Form = CType(main.GetType().GetField(field, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance).GetValue(main), Form)
        Assert.Same(main, list.MdiParent)
        ' The list's Tag is recorded as the last MDI form. FrmMain's Add, Edit and Delete calls in
        ' these tests act on the list named there.
        SetGlobal("strLastMDIForm", CStr(list.Tag))
        Return list
    End Function

    Private Shared Function Rows(grid As DataGrid) As DataView
        ' The cast throws if the grid is bound to anything but a DataView. The filters change
        ' which rows this view shows.
        Return CType(grid.DataSource, DataView)
    End Function

    ' Fills the 138-И card for a new certificate: bank 1, its account, credited today, code 10010, 1000 USD.
    Private Shared Sub Fill138(f As Form, note As String)
        Choose(f, "cmbBanks", "Публичное")
        Choose(f, "cmbNumSchet", "40702840400000000001")
        Choose(f, "cmbDIRECTION", "1")
        Find(Of TextBox)(f, "tbN_UVED").Text = "77"
        Find(Of TextBox)(f, "tbD_UVED").Text = Today
        Find(Of TextBox)(f, "tbD_SPR").Text = Today
        Choose(f, "cmbKODOP", "10010")
        ' Payment and contract currency are both 840 and both sums are 1000, so the cross-rate
        ' typed below is 1, which is 1000 / 1000.
        Choose(f, "cmbVALP", "840")
        Find(Of TextBox)(f, "tbSUMP").Text = "1000"
        Choose(f, "cmbVALK", "840")
        Find(Of TextBox)(f, "tbSUMK").Text = "1000"
        Find(Of TextBox)(f, "tbKKURS").Text = "1"
        Find(Of TextBox)(f, "tbPrim").Text = note
    End Sub

    ' A PS of participant 1 in bank 1 under a contract with partner 1 (the documents' PS combos list the bank's PS),
    ' put into FrmMain's PS combo.
    Private Const PsId As Integer = 901
    Private Shared Sub UsePs()
        ' The contract and PS are written once per database. Later tests, and later runs, find
        ' them and reuse them.
        If Query("SELECT PS_ID FROM PS WHERE RESIDENT_ID = 1 AND PS_ID = @p0", PsId).Rows.Count = 0 Then
            Query("INSERT INTO DOGOVOR (RESIDENT_ID, DOG_ID, DOG_NPP, VID_KONTR, N_KONTR, D_KONTR, KVALK, PARTNER_ID) VALUES (1, @p0, 1, '1', @p1, @p2, '840', 1)",
                  PsId, "K-901", New Date(2013, 1, 9))
            ' The PS is tied to contract 901, bank 1 and partner 1, and marked as 138-И. Its end
            ' date lies far ahead, so it counts as current.
            Query("INSERT INTO PS (RESIDENT_ID, PS_ID, DOG_ID, DOG_NPP, BANK_ID, PARTNER_ID, N_PS, D_PS, PRIZ_138, KVALK, D_END) VALUES (1, @p0, @p0, 1, 1, 1, @p1, @p2, '1', '840', @p3)",
                  PsId, "13010001/1481/0000/1/1", New Date(2013, 1, 10), New Date(2030, 12, 31))
        End If
        Using New DialogAnswer()
            ' Puts PS 901 into FrmMain's PS combo, as the user picking it would.
            VELVATIX.FrmMain.Load_CmbPS(PsId)
        End Using
    End Sub

    Private Shared Function NextSpr(table As String) As Integer
        ' The procedure gives the next free certificate number for participant 1. Tests seed at
        ' that number and the one after it. TryNew138 compares it before and after a refused save.
        Return CInt(Query("EXECUTE U_" & table & "_DEF_SPR_ID @RESIDENT_ID = 1").Rows(0)("SPR_ID"))
    End Function

    ' A 138-И line written as the card writes it (FRAG_ADD_SPR 1 opens the certificate); gives its VO_ID.
    Private Shared Function Seed138(spr As Integer, npp As Integer, dSpr As Date, ps As Object, dPredBank As Object, sum As Integer) As Integer
        Dim t As DataTable = Query("EXECUTE U_SPR_VAL_OPR_INSERT @RESIDENT_ID = 1, @SPR_ID = @p0, @NPP = @p1, @D_PRED = @p2, " &
            "@D_PRED_BANK = @p3, @PS_ID = @p4, @N_UVED = '5', @BANK_ID = 1, @SCHET_ID = 1, @D_SPR = @p5, @DIRECTION = '1', " &
            "@KODOP = '10010', @VALP = '840', @SUMP = @p6, @VALK = '840', @SUMK = @p6, @KKURS = 1, @PRIZ_138 = '1', @D_UVED = @p5, " &
            "@PRIM = 'Контракт 1', @FIO_UPOLNOMR1 = 'Петров Пётр Петрович', @DOL_UPOLNOMR1 = 'Генеральный директор', " &
            "@FRAG_ADD_SPR = @p7, @USER_ID = 'USER1', @VO_ID = 0, @RC = 0",
            spr, npp, Date.Today, dPredBank, ps, dSpr, sum, If(npp = 1, CObj(1), DBNull.Value))
        ' RC 0 means the line was written. VO_ID is the id the list's grid shows for it.
        Assert.Equal(0, CInt(t.Rows(0)("RC")))
        Return CInt(t.Rows(0)("VO_ID"))
    End Function

    ' Puts the list on one certificate (its combo), as the user picks it, after the list is read anew (the
    ' certificate was written behind its back).
    Private Shared Sub PickCertificate(combo As ComboBox, spr As Integer)
        ' Load_Cmb(0) rereads the certificates for the list. FCombobox and FCombobox_ID are filled
        ' in step, so one index points to the same certificate in both.
        If combo Is VELVATIX.FrmSPR_VAL_OPR.FCombobox Then VELVATIX.FrmSPR_VAL_OPR.Load_Cmb(0) Else VELVATIX.FrmSPR_RUB.Load_Cmb(0)
        Dim ids As ComboBox = If(combo Is VELVATIX.FrmSPR_VAL_OPR.FCombobox, VELVATIX.FrmSPR_VAL_OPR.FCombobox_ID, VELVATIX.FrmSPR_RUB.FCombobox_ID)
        ' FindStringExact gives -1 when the number is missing, and the assertion then fails.
        combo.SelectedIndex = ids.FindStringExact(spr.ToString())
        ' Index 0 lists every certificate, as the filter test shows, so a single certificate must
        ' be above 0.
        Assert.True(combo.SelectedIndex > 0)
    End Sub

    Private Shared Function VoIds() As List(Of Integer)
        ' The VO_IDs of the rows the view currently shows, in the view's order.
        Return Rows(VELVATIX.FrmSPR_VAL_OPR.FGrid).Cast(Of DataRowView)().Select(Function(r) CInt(r("VO_ID"))).ToList()
    End Function

    ' ---- the list of certificates of currency operations, its filters, view and print, to payment ----

    <Fact>
    Public Sub CurrencyOperationListFiltersViewsAndPrints()
        UsePs()
        Dim spr As Integer = NextSpr("SPR_VAL_OPR")
        ' Three lines dated 20, 12 and 3 days back. Going by the asserts below, the first counts
        ' as a violation and the second as a warning. Only the last has been presented to the
        ' bank, and only the first has no PS.
        Dim late As Integer = Seed138(spr, 1, Date.Today.AddDays(-20), DBNull.Value, DBNull.Value, 100)
        Dim soon As Integer = Seed138(spr, 2, Date.Today.AddDays(-12), PsId, DBNull.Value, 200)
        Dim sent As Integer = Seed138(spr + 1, 1, Date.Today.AddDays(-3), PsId, Date.Today, 300)
        ' Only the 12-day line is marked as unloaded.
        Query("UPDATE SPR_VAL_OPR SET D_UNLOAD = @p0 WHERE VO_ID = @p1", Date.Now, soon)
        Dim list As Form = OpenList("MnuInfoPayment", "FFrmSPR_VAL_OPR")
        VELVATIX.FrmSPR_VAL_OPR.Load_Cmb(0)
        Dim combo As ComboBox = VELVATIX.FrmSPR_VAL_OPR.FCombobox
        ' The item shows today's date although the lines are older, because every seeded line gets
        ' today as D_PRED. Note the double spaces in the item text.
        Assert.True(combo.Items.Cast(Of Object)().Any(Function(o) o.ToString().StartsWith("Справка № " & spr & "  от " & Today & ",  ")))
        combo.SelectedIndex = 0
        ' Other tests' lines may also be in the grid, so the seeded ones need only be among them.
        Assert.Subset(New HashSet(Of Integer)(VoIds()), New HashSet(Of Integer)({late, soon, sent}))

        VELVATIX.FrmSPR_VAL_OPR.SetFiltr_NotBank()
        Assert.Contains(late, VoIds()) : Assert.DoesNotContain(sent, VoIds())
        VELVATIX.FrmSPR_VAL_OPR.SetFiltr_CurPS()
        Assert.Contains(soon, VoIds()) : Assert.Contains(sent, VoIds()) : Assert.DoesNotContain(late, VoIds())
        VELVATIX.FrmSPR_VAL_OPR.SetFiltr_BezPS()
        Assert.Contains(late, VoIds()) : Assert.DoesNotContain(soon, VoIds())
        VELVATIX.FrmSPR_VAL_OPR.SetFiltr_Warn()
        Assert.Contains(soon, VoIds()) : Assert.DoesNotContain(late, VoIds())
        VELVATIX.FrmSPR_VAL_OPR.SetFiltr_Viol()
        Assert.Contains(late, VoIds()) : Assert.DoesNotContain(soon, VoIds())
        VELVATIX.FrmSPR_VAL_OPR.SetFiltr_Unload()
        ' The view is first narrowed to the three seeded lines, because other tests' lines may
        ' also be unloaded.
        Assert.Equal({soon}, VoIds().Where(Function(v) v = soon OrElse v = late OrElse v = sent).ToArray())
        ' The extended filter: sums of 150 and more, on the certificate chosen.
        PickCertificate(combo, spr)
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Find(Of TextBox)(f, "txtSUMP_C").Text = "150"
                                                   Press(f, "btnFilter")
                                               End Sub))
            ' The filter dialog appears from SetFiltr_Enh and is filled by the action above. With
            ' a lower bound of 150 on spr's lines, 100 drops out and 200 stays. The line of spr +
            ' 1 is not shown at all with spr chosen.
            VELVATIX.FrmSPR_VAL_OPR.SetFiltr_Enh()
        End Using
        Assert.Equal({soon}, VoIds().ToArray())
        Assert.Contains("Расширенный фильтр", VELVATIX.FrmSPR_VAL_OPR.FGrid.CaptionText)
        VELVATIX.FrmSPR_VAL_OPR.SetFiltr_All()
        ' Back to all lines of spr, in line order: 1 then 2.
        Assert.Equal({late, soon}, VoIds().ToArray())

        ' View: the 138-И layout for this certificate and participant.
        Using New DialogAnswer()
            ' The viewer's text lists the report file and the parameters it was given.
            VELVATIX.FrmSPR_VAL_OPR.ViewSPR()
        End Using
        Dim listing As String = VELVATIX.FrmReportViewer.Viewer.Text
        Assert.Contains("Report: SPR_VAL_OPR_138I.rpt", listing)
        Assert.Contains("@SPR_ID = " & spr, listing)
        Assert.Contains("@RESIDENT_ID = 1", listing)
        ' Print: the same report to the printer (the stand-in's .prn.txt in the temp folder).
        Dim before As DateTime = DateTime.Now.AddSeconds(-1)
        VELVATIX.FrmSPR_VAL_OPR.PrintSPR()
        Dim printed As String = Directory.GetFiles(Path.GetTempPath(), "SPR_VAL_OPR_138I_*.prn.txt").
            Where(Function(f) File.GetLastWriteTime(f) >= before).Single()
        Assert.Contains("@SPR_ID = " & spr, File.ReadAllText(printed))
    End Sub

    <Fact>
    Public Sub CurrencyOperationGoesToANewPayment()
        UsePs()
        Dim spr As Integer = NextSpr("SPR_VAL_OPR")
        ' The only line of a new certificate, so it becomes the current line once the certificate
        ' is picked.
        Dim vo As Integer = Seed138(spr, 1, Date.Today.AddDays(-1), PsId, DBNull.Value, 4321)
        Dim list As Form = OpenList("MnuInfoPayment", "FFrmSPR_VAL_OPR")
        PickCertificate(VELVATIX.FrmSPR_VAL_OPR.FCombobox, spr)
        Assert.Equal(vo, CInt(Run("VELVATIX.REFRESH", "GetCurSPR_VAL_OPR_VO_ID")))
        ' The grid's menu "В платёж": a new payment pre-filled from the current operation.
        Dim shown As New List(Of String)
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   shown.Add(f.Name)
                                                   ' The payment card's fields are read before it is
                                                   ' closed, so nothing is saved.
                                                   shown.Add(Find(Of ComboBox)(f, "cmbKODOP").Text)
                                                   shown.Add(Find(Of TextBox)(f, "tbSUMP").Text)
                                                   shown.Add(Find(Of ComboBox)(f, "cmbVALK").Text)
                                                   f.Close()
                                               End Sub))
            Menu(list, "MnuToOPLATA").PerformClick()
        End Using
        ' The card takes the line's code, currency and sum. The sum 4321 is shown as 4321.00.
        Assert.Equal({"FrmOplataD", "10010", "4321.00", "840"}, shown.ToArray())
    End Sub

    <Fact>
    Public Sub CurrencyOperationDeletedMeanwhileOpensNoPayment()
        UsePs()
        Dim spr As Integer = NextSpr("SPR_VAL_OPR")
        Dim vo As Integer = Seed138(spr, 1, Date.Today.AddDays(-1), PsId, DBNull.Value, 1234)
        Dim list As Form = OpenList("MnuInfoPayment", "FFrmSPR_VAL_OPR")
        PickCertificate(VELVATIX.FrmSPR_VAL_OPR.FCombobox, spr)
        Assert.Equal(vo, CInt(Run("VELVATIX.REFRESH", "GetCurSPR_VAL_OPR_VO_ID")))
        ' Another user deletes the operation after the list was read.
        Query("DELETE FROM SPR_VAL_OPR WHERE RESIDENT_ID = 1 AND VO_ID = @p0", vo)
        Using answer As New DialogAnswer(DialogResult.OK)
            Menu(list, "MnuToOPLATA").PerformClick()
            ' Lets the message box appear while the answers are still in place.
            Application.DoEvents()
            Assert.Contains("Валютная операция не найдена. Обновите список Справок о валютных операциях.", answer.Texts)
        End Using
        ' Apart from the message, the refusal leaves no payment card open.
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is VELVATIX.FrmOplataD)
    End Sub

    ' ---- certificates and lines added (138-И and 117-И), edited, unload date cleared, deleted ----

    <Fact>
    Public Sub CertificateOf138IIsAddedGivenALineAndCorrected()
        Dim list As Form = OpenList("MnuInfoPayment", "FFrmSPR_VAL_OPR")
        Dim number As String = Nothing
        ' The question dialog is answered with a new 138-И certificate, then the card is filled
        ' and saved. OK answers the result message, which is the third recorded text.
        Using answer As New DialogAnswer(Pick("cmdSPR", "RadioBtn_138I"),
                                         Save(Sub(f)
                                                  ' The card proposes the certificate's number itself.
                                                  ' It is read before the fill, to find the
                                                  ' certificate afterwards.
                                                  number = Find(Of TextBox)(f, "tbNumberSpravki").Text
                                                  Fill138(f, "Контракт 12/7")
                                                  ' The signer's name is typed, not picked, which
                                                  ' makes it a new authorised person.
                                                  Find(Of ComboBox)(f, "cmbFIOUpolnomR1").Text = "Орлова Мария Сергеевна"
                                                  Find(Of TextBox)(f, "tbDOLUpolnomR1").Text = "Финансовый директор"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal("Справка добавлена.", answer.Texts(2))
        End Using
        Dim spr As Integer = CInt(number)
        Assert.Equal(CStr(spr), VELVATIX.FrmSPR_VAL_OPR.FCombobox_ID.Text)
        ' A new signer of the participant is written into its authorised persons.
        Assert.Equal(1, Query("SELECT UPOLNOMR_ID FROM UPOLNOMR WHERE RESIDENT_ID = 1 AND FIO = @p0", "Орлова Мария Сергеевна").Rows.Count)

        ' A second line in the certificate chosen: the card numbers it 2 and takes the certificate's bank and signer.
        Dim npp As String = Nothing, signer As String = Nothing
        ' With cmdVAL_OPR the line is added to the certificate currently chosen in the list, not
        ' to a new one.
        Using answer As New DialogAnswer(Pick("cmdVAL_OPR"),
                                         Save(Sub(f)
                                                  npp = Find(Of TextBox)(f, "tbNPP").Text
                                                  signer = Find(Of ComboBox)(f, "cmbFIOUpolnomR1").Text
                                                  Choose(f, "cmbDIRECTION", "2")
                                                  Find(Of TextBox)(f, "tbN_UVED").Text = "78"
                                                  Find(Of TextBox)(f, "tbD_UVED").Text = Today
                                                  Find(Of TextBox)(f, "tbD_SPR").Text = Today
                                                  Choose(f, "cmbKODOP", "11010")
                                                  Choose(f, "cmbVALP", "840")
                                                  Find(Of TextBox)(f, "tbSUMP").Text = "250"
                                                  Choose(f, "cmbVALK", "840")
                                                  Find(Of TextBox)(f, "tbSUMK").Text = "250"
                                                  Find(Of TextBox)(f, "tbKKURS").Text = "1"
                                                  Find(Of TextBox)(f, "tbPrim").Text = "Контракт 12/7"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal("Валютная операция добавлена.", answer.Texts(2))
        End Using
        ' The card numbers the new line as one after the existing line, which makes it 2.
        Assert.Equal("2", npp)
        Assert.Equal("Орлова Мария Сергеевна", signer)
        Dim lines As DataTable = Query("EXECUTE U_SPR_VAL_OPR_SELECT_BY_ID @RESIDENT_ID = 1, @SPR_ID = @p0", spr)
        ' The lines come back in line order, so the codes are 10010 and then 11010.
        Assert.Equal({"10010", "11010"}, lines.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("KODOP"))).ToArray())
        ' The second line stores the signer it inherited from the certificate.
        Assert.Equal("Орлова Мария Сергеевна", CStr(lines.Rows(1)("FIO_RES_1")))

        ' The current line (the one just added) is corrected in the 138-И card.
        Assert.Equal(CInt(lines.Rows(1)("VO_ID")), CInt(Run("VELVATIX.REFRESH", "GetCurSPR_VAL_OPR_VO_ID")))
        Dim title As String = Nothing
        ' Edit opens the current line's card directly, with no question dialog, so the result is
        ' the second recorded text.
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  title = f.Text
                                                  Find(Of TextBox)(f, "tbSUMP").Text = "275"
                                                  Find(Of TextBox)(f, "tbSUMK").Text = "275"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
            Assert.Equal("Валютная операция изменена.", answer.Texts(1))
        End Using
        ' The card chosen for the line matches its 138-И mark, and its caption says so.
        Assert.Contains("138-И", title)
        Assert.Equal(275D, CDec(Query("EXECUTE U_SPR_VAL_OPR_SELECT_BY_NPP @RESIDENT_ID = 1, @VO_ID = @p0", lines.Rows(1)("VO_ID")).Rows(0)("SUMP")))
    End Sub

    <Fact>
    Public Sub CertificateOf117IIsAddedForAnOperationBefore138I()
        Dim list As Form = OpenList("MnuInfoPayment", "FFrmSPR_VAL_OPR")
        Dim number As String = Nothing
        ' With the 117-И radio button the card takes an earlier date of presentation and no notice
        ' date.
        Using answer As New DialogAnswer(Pick("cmdSPR", "RadioBtn_117I"),
                                         Save(Sub(f)
                                                  number = Find(Of TextBox)(f, "tbNumberSpravki").Text
                                                  Find(Of TextBox)(f, "tbD_PRED").Text = "14.03.2011"
                                                  Choose(f, "cmbBanks", "Публичное")
                                                  Choose(f, "cmbNumSchet", "40702840400000000001")
                                                  Choose(f, "cmbDIRECTION", "1")
                                                  Find(Of TextBox)(f, "tbN_UVED").Text = "12"
                                                  Find(Of TextBox)(f, "tbD_SPR").Text = "10.03.2011"
                                                  Choose(f, "cmbKODOP", "10100")
                                                  Choose(f, "cmbVALP", "840")
                                                  Find(Of TextBox)(f, "tbSUMP").Text = "700"
                                                  Choose(f, "cmbVALK", "840")
                                                  Find(Of TextBox)(f, "tbSUMK").Text = "700"
                                                  Find(Of TextBox)(f, "tbKKURS").Text = "1"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal("Справка добавлена.", answer.Texts(2))
        End Using
        Dim t As DataTable = Query("EXECUTE U_SPR_VAL_OPR_SELECT_BY_ID @RESIDENT_ID = 1, @SPR_ID = @p0", CInt(number))
        ' A 117-И certificate is stored with PRIZ_138 "0", where the 138-И lines get "1".
        Assert.Equal("0", CStr(t.Rows(0)("PRIZ_138")))
        Assert.Equal(New Date(2011, 3, 10), CDate(t.Rows(0)("D_SPR")))
    End Sub

    <Fact>
    Public Sub UnloadDateIsClearedThenALineAndTheCertificateAreDeleted()
        Dim spr As Integer = NextSpr("SPR_VAL_OPR")
        Dim first As Integer = Seed138(spr, 1, Date.Today.AddDays(-4), DBNull.Value, DBNull.Value, 10)
        Dim second As Integer = Seed138(spr, 2, Date.Today.AddDays(-4), DBNull.Value, DBNull.Value, 20)
        ' Both lines of the certificate get an unload date and file name.
        Query("UPDATE SPR_VAL_OPR SET D_UNLOAD = @p0, FILE_UNLOAD = 'spr.xml' WHERE SPR_ID = @p1 AND RESIDENT_ID = 1", Date.Now, spr)
        Dim list As Form = OpenList("MnuInfoPayment", "FFrmSPR_VAL_OPR")
        PickCertificate(VELVATIX.FrmSPR_VAL_OPR.FCombobox, spr)
        ' The card of the current line shows the unload date; its button clears it for the whole certificate.
        Dim unloaded As String = Nothing
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   unloaded = Find(Of TextBox)(f, "tbD_UnLoad").Text
                                                   Press(f, "BtnClrD_UnLoad")
                                                   f.Close()
                                               End Sub), DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(2))
        End Using
        ' The field may carry more than the date, so only its start is compared.
        Assert.StartsWith(Today, unloaded)
        ' Clearing from one line's card has cleared the date on both lines of the certificate.
        Assert.Equal(0, Query("SELECT VO_ID FROM SPR_VAL_OPR WHERE SPR_ID = @p0 AND RESIDENT_ID = 1 AND D_UNLOAD IS NOT NULL", spr).Rows.Count)

        ' Delete -> the current line.
        Assert.Equal(first, CInt(Run("VELVATIX.REFRESH", "GetCurSPR_VAL_OPR_VO_ID")))
        ' cmdVAL_OPR deletes only the current line. The two OKs answer the confirmation and the
        ' result message.
        Using answer As New DialogAnswer(Pick("cmdVAL_OPR"), DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(2))
        End Using
        Assert.Equal({second}, VoIds().ToArray())
        ' Delete -> the whole certificate.
        Using answer As New DialogAnswer(Pick("cmdSPR"), DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(2))
        End Using
        Assert.Equal(0, Query("EXECUTE U_SPR_VAL_OPR_SELECT_BY_ID @RESIDENT_ID = 1, @SPR_ID = @p0", spr).Rows.Count)
        ' The list has been reread, and the number is gone from its id combo.
        Assert.Equal(-1, VELVATIX.FrmSPR_VAL_OPR.FCombobox_ID.FindStringExact(spr.ToString()))
    End Sub

    ' ---- error paths the cards check ----

    ' Opens the 138-И card for a new certificate, fills it, spoils one field and tries to save; gives the messages.
    Private Shared Function TryNew138(spoil As Action(Of Form), ParamArray answers() As Object) As List(Of String)
        OpenList("MnuInfoPayment", "FFrmSPR_VAL_OPR")
        ' The caller's answers follow the question dialog and the card, so they answer the
        ' messages the refused save shows.
        Dim given As New List(Of Object) From {Pick("cmdSPR", "RadioBtn_138I"),
                                               Save(Sub(f)
                                                        Fill138(f, "Контракт 3")
                                                        spoil(f)
                                                    End Sub)}
        given.AddRange(answers)
        ' Certificate numbers come from the stored rows, so an unchanged next number means the
        ' refused save wrote nothing.
        Dim before As Integer = NextSpr("SPR_VAL_OPR")
        Using answer As New DialogAnswer(given.ToArray())
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal(before, NextSpr("SPR_VAL_OPR"))
            ' Recorded texts run in step with the answers, so skipping two leaves what came after
            ' the question dialog and the card.
            Return answer.Texts.Skip(2).ToList()
        End Using
    End Function

    <Fact>
    Public Sub OperationWithoutCodeIsNotSaved()
        Dim texts As List(Of String) = TryNew138(Sub(f)
                                                     ' Both the selection and any typed text are cleared,
                                                     ' so neither can supply a code.
                                                     Find(Of ComboBox)(f, "cmbKODOP").SelectedIndex = -1
                                                     Find(Of ComboBox)(f, "cmbKODOP").Text = ""
                                                 End Sub, DialogResult.OK)
        Assert.Equal({"Отсутствует Код вида валютной операции."}, texts.ToArray())
    End Sub

    <Fact>
    Public Sub PresentationToTheBankInTheFutureIsNotSaved()
        ' Three days after today, in the card's day-first date form.
        Dim texts As List(Of String) = TryNew138(Sub(f) Find(Of TextBox)(f, "tbD_PRED_BANK").Text = Format(Date.Today.AddDays(3), "dd.MM.yyyy"),
                                                 DialogResult.OK)
        Assert.Equal({"Дата представления справки в Банк превышает текущую дату."}, texts.ToArray())
    End Sub

    <Fact>
    Public Sub OperationWithoutSumIsNotSaved()
        Dim texts As List(Of String) = TryNew138(Sub(f) Find(Of TextBox)(f, "tbSUMP").Text = "", DialogResult.OK)
        Assert.Equal({"Отсутствует Сумма операции."}, texts.ToArray())
    End Sub

    ' The sums typed in a card (138-И and 117-И) before any currency is chosen are kept, and the cross-rate
    ' is their ratio: two empty currency codes are no equal currencies.
    <Fact>
    Public Sub SumsTypedBeforeTheCurrenciesAreKept()
        For Each radio As String In {"RadioBtn_138I", "RadioBtn_117I"}
            OpenList("MnuInfoPayment", "FFrmSPR_VAL_OPR")
            Dim shown As New List(Of Decimal)
            Using answer As New DialogAnswer(Pick("cmdSPR", radio),
                                             Later(Sub(f)
                                                       For Each c As String In {"cmbVALP", "cmbVALK"}
                                                           ' Both currency combos are emptied, so no currency
                                                           ' is chosen when the sums are typed.
                                                           Find(Of ComboBox)(f, c).SelectedIndex = -1
                                                           Find(Of ComboBox)(f, c).Text = ""
                                                       Next
                                                       Find(Of TextBox)(f, "tbSUMK").Text = "7500"
                                                       Find(Of TextBox)(f, "tbSUMP").Text = "100"
                                                       ' Leaving the payment sum, then the rate.
                                                       For Each handler As String In {"tbSUMP_LostFocus", "tbKKURS_LostFocus"}
                                                           ' The lost-focus handlers are private, and focus
                                                           ' never moves in the test, so they are called by
                                                           ' reflection. Each reading takes the contract sum
                                                           ' and the rate.
                                                           f.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
                                                           ' After each handler the contract sum stays 7500 and
                                                           ' the rate is 7500 / 100 = 75, which is the expected
                                                           ' array of four values.
                                                           shown.Add(CDec(Find(Of TextBox)(f, "tbSUMK").Text))
                                                           shown.Add(CDec(Find(Of TextBox)(f, "tbKKURS").Text))
                                                       Next
                                                       ' The card is closed without pressing save, so
                                                       ' nothing is written.
                                                       f.Close()
                                                   End Sub))
                VELVATIX.FrmMain.ButtonAddClick()
            End Using
            Assert.Equal({7500D, 75D, 7500D, 75D}, shown.ToArray())
        Next
    End Sub

    <Fact>
    Public Sub UnloadedCertificateIsNotDeleted()
        Dim spr As Integer = NextSpr("SPR_VAL_OPR")
        Seed138(spr, 1, Date.Today.AddDays(-4), DBNull.Value, DBNull.Value, 10)
        ' The certificate is marked as unloaded before the list is read, so the delete below meets
        ' an unloaded certificate.
        Query("UPDATE SPR_VAL_OPR SET D_UNLOAD = @p0 WHERE SPR_ID = @p1 AND RESIDENT_ID = 1", Date.Now, spr)
        OpenList("MnuInfoPayment", "FFrmSPR_VAL_OPR")
        PickCertificate(VELVATIX.FrmSPR_VAL_OPR.FCombobox, spr)
        Using answer As New DialogAnswer(Pick("cmdSPR"), DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
            Assert.Equal("Ошибка при удалении Справки о валютных операциях.", answer.Texts(2))
        End Using
        ' The refused delete leaves its line in place.
        Assert.Equal(1, Query("EXECUTE U_SPR_VAL_OPR_SELECT_BY_ID @RESIDENT_ID = 1, @SPR_ID = @p0", spr).Rows.Count)
    End Sub

    ' ---- certificates of receipts of RF currency ----

    Private Shared Sub SeedRub(spr As Integer, npp As Integer, dZach As Date, dPredBank As Object, sum As Integer)
        Dim t As DataTable = Query("EXECUTE U_SPR_RUB_INSERT @RESIDENT_ID = 1, @SPR_ID = @p0, @NPP = @p1, @BANK_ID = 1, @SCHET_ID = 3, " &
            "@D_PRED = @p2, @D_PRED_BANK = @p3, @D_ZACH = @p2, @KODOP = '10100', @VALK = '840', @SUM_RUB = @p4, @SUM_VALK = @p5, " &
            "@KKURS = 0.0333, @PS_ID = @p6, @FRAG_ADD_SPR = @p7, @USER_ID = 'USER1', @RC = 0",
            spr, npp, dZach, dPredBank, sum * 30, sum, PsId, If(npp = 1, CObj(1), DBNull.Value))
        Assert.Equal(0, CInt(t.Rows(0)("RC")))
    End Sub

    Private Shared Function RubLines() As List(Of String)
        ' Lines are named as certificate/line, for example 12/2, so two certificates' lines stay
        ' apart.
        Return Rows(VELVATIX.FrmSPR_RUB.FGrid).Cast(Of DataRowView)().Select(Function(r) r("SPR_ID").ToString() & "/" & r("NPP").ToString()).ToList()
    End Function

    <Fact>
    Public Sub RubReceiptListFiltersPrintsAndGoesToPayment()
        UsePs()
        Dim spr As Integer = NextSpr("SPR_RUB")
        ' Two lines of spr that have not been presented to the bank, then one line of spr + 1 that
        ' has. Only spr's lines are marked as unloaded below.
        SeedRub(spr, 1, New Date(2011, 5, 10), DBNull.Value, 100)
        SeedRub(spr, 2, New Date(2011, 5, 10), DBNull.Value, 200)
        SeedRub(spr + 1, 1, New Date(2011, 6, 1), New Date(2011, 6, 3), 300)
        Query("UPDATE SPR_RUB SET D_UNLOAD = @p0 WHERE RESIDENT_ID = 1 AND SPR_ID = @p1", Date.Now, spr)
        Dim list As Form = OpenList("MnuReceiptCurrency", "FFrmSPR_RUB")
        VELVATIX.FrmSPR_RUB.Load_Cmb(0)
        Dim combo As ComboBox = VELVATIX.FrmSPR_RUB.FCombobox
        combo.SelectedIndex = 0
        Assert.Subset(New HashSet(Of String)(RubLines()), New HashSet(Of String)({spr & "/1", spr & "/2", spr + 1 & "/1"}))
        VELVATIX.FrmSPR_RUB.SetFiltr_NotBank()
        Assert.Contains(spr & "/1", RubLines()) : Assert.DoesNotContain(spr + 1 & "/1", RubLines())
        VELVATIX.FrmSPR_RUB.SetFiltr_Unload()
        Assert.Contains(spr & "/2", RubLines()) : Assert.DoesNotContain(spr + 1 & "/1", RubLines())
        VELVATIX.FrmSPR_RUB.SetFiltr_CurPS()
        ' All three lines carry PS 901, which FrmMain holds after UsePs.
        Assert.Contains(spr + 1 & "/1", RubLines())
        VELVATIX.FrmSPR_RUB.SetFiltr_All()
        PickCertificate(combo, spr)
        ' With spr chosen and no filter, the grid shows its two lines in order.
        Assert.Equal({spr & "/1", spr & "/2"}, RubLines().ToArray())

        Using New DialogAnswer()
            VELVATIX.FrmSPR_RUB.ViewSPR()
        End Using
        Assert.Contains("Report: SPR_RUB.rpt", VELVATIX.FrmReportViewer.Viewer.Text)
        Assert.Contains("@SPR_ID = " & spr, VELVATIX.FrmReportViewer.Viewer.Text)

        Dim shown As New List(Of String)
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   shown.Add(Find(Of ComboBox)(f, "cmbKODOP").Text)
                                                   shown.Add(Find(Of TextBox)(f, "tbSUMK").Text)
                                                   f.Close()
                                               End Sub))
            Menu(list, "MnuToOPLATA").PerformClick()
        End Using
        ' The payment card takes the current line's currency sum, 100.00, not its rouble sum of
        ' 3000.
        Assert.Equal({"10100", "100.00"}, shown.ToArray())
    End Sub

    <Fact>
    Public Sub RubReceiptCertificateIsAddedCorrectedClearedAndDeleted()
        UsePs()
        Dim list As Form = OpenList("MnuReceiptCurrency", "FFrmSPR_RUB")
        Dim number As String = Nothing
        Using answer As New DialogAnswer(Pick("cmdSPR"),
                                         Save(Sub(f)
                                                  number = Find(Of TextBox)(f, "tbNumberSpravki").Text
                                                  Find(Of TextBox)(f, "tbD_PRED").Text = "20.05.2011"
                                                  Choose(f, "cmbBanks", "Публичное")
                                                  Choose(f, "cmbNumSchet", "40702810100000000003")
                                                  Find(Of TextBox)(f, "tbD_ZACH").Text = "18.05.2011"
                                                  Choose(f, "cmbKODOP", "10100")
                                                  Find(Of TextBox)(f, "tbSUM_RUB").Text = "30000"
                                                  ' Matches the PS that UsePs wrote by its leading
                                                  ' digits.
                                                  Choose(f, "cmbPS", "13010001")
                                                  Choose(f, "cmbVALK", "840")
                                                  Find(Of TextBox)(f, "tbSUMK").Text = "1000"
                                                  ' The rate 0.03333333 is 1000 / 30000, the currency
                                                  ' sum over the rouble sum.
                                                  Find(Of TextBox)(f, "tbKKURS").Text = "0.03333333"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal("Справка добавлена.", answer.Texts(2))
        End Using
        Dim spr As Integer = CInt(number)
        Assert.Equal({spr & "/1"}, RubLines().ToArray())

        Query("UPDATE SPR_RUB SET D_UNLOAD = @p0 WHERE RESIDENT_ID = 1 AND SPR_ID = @p1", Date.Now, spr)
        VELVATIX.FrmSPR_RUB.Load_Grid(spr, 1)
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  Find(Of TextBox)(f, "tbPrim").Text = "Поступление по контракту K-901"
                                                  Press(f, "BtnClrD_UnLoad")
                                              End Sub), DialogResult.OK, DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
        End Using
        Dim row As DataRow = Query("EXECUTE U_SPR_RUB_SELECT_BY_NPP @RESIDENT_ID = 1, @SPR_ID = @p0, @NPP = 1", spr).Rows(0)
        Assert.Equal("Поступление по контракту K-901", CStr(row("PRIM")))
        ' The save kept the cleared date as NULL alongside the new note.
        Assert.True(IsDBNull(row("D_UNLOAD")))

        Using answer As New DialogAnswer(Pick("cmdSPR"), DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(2))
        End Using
        Assert.Equal(0, Query("EXECUTE U_SPR_RUB_SELECT_BY_ID @RESIDENT_ID = 1, @SPR_ID = @p0", spr).Rows.Count)
    End Sub

    ' ---- the lists of certificates from Отчёты ----

    <Fact>
    Public Sub ReportsListCertificatesByTheirConditions()
        Dim formula As New List(Of String)
        For Each item As String In {"MnuRep_SPR_VAL_OPR", "MnuRep_RUB_SPR"}
            Using answer As New DialogAnswer(Later(Sub(f)
                                                       ' The same period, currency and view choice go to
                                                       ' both report dialogs, so their selection formulas
                                                       ' can be compared.
                                                       Find(Of TextBox)(f, "txtDZAP_C").Text = "01.01.2011"
                                                       Find(Of TextBox)(f, "txtDZAP_PO").Text = "31.12.2011"
                                                       Find(Of ComboBox)(f, "cmbKVALK").Text = "840"
                                                       Find(Of RadioButton)(f, "RadioBtnView").Checked = True
                                                       Press(f, "btnPrint")
                                                       f.Close()
                                                   End Sub))
                Menu(main, item).PerformClick()
            End Using
            ' The viewer's text after each report holds its file name and record-selection
            ' formula.
            formula.Add(VELVATIX.FrmReportViewer.Viewer.Text)
        Next
        Assert.Contains("Report: SPR_VAL_OPR_OTCHET.rpt", formula(0))
        Assert.Contains("{U_CRP_SPR_VAL_OPR_SELECT_ALL;1.VALP} = '840'", formula(0))
        Assert.Contains("{U_CRP_SPR_VAL_OPR_SELECT_ALL;1.D_PRED} >= ", formula(0))
        Assert.Contains("Report: SPR_RUB_OTCHET.rpt", formula(1))
        Assert.Contains("{U_CRP_SPR_RUB_SELECT_ALL;1.VALK} = '840'", formula(1))
    End Sub

    ' ---- print settings of the certificates (Сервис -> Настройка), kept across restarts ----

    ''' <summary>
    ''' Leaving the program ends the process (VB End), so the settings are changed and the program left in a second
    ''' test runner started on this test alone, with this run's settings file; this one reads the file back as the
    ''' next start does and prints a certificate with those settings.
    ''' </summary>
    <Fact>
    Public Sub ExitKeepsPrintSettings()
        ' The variable is set only in the child run started below. That run changes three print
        ' settings, then leaves through Exit, answering its question with OK.
        If Environment.GetEnvironmentVariable("CERT_TESTS_SET") IsNot Nothing Then
            Menu(main, "MnuPrintSignSPR_VO_No").PerformClick()
            Menu(main, "MnuPrintBankInfoSPR_VO_No").PerformClick()
            Menu(main, "MnuPrintSignSPR_PVRF_No").PerformClick()
            Using New DialogAnswer(DialogResult.OK)
                Menu(main, "MnuExit").PerformClick()
            End Using
            Return
        End If
        ' The child runs the same runner and test assembly, limited to this test. -noshadow loads
        ' the assembly from its own folder.
        Dim start As New ProcessStartInfo("mono", """" & Environment.GetCommandLineArgs()(0) & """ """ & GetType(VelvatixCertificatesTests).Assembly.Location &
                                          """ -noshadow -method " & GetType(VelvatixCertificatesTests).FullName & ".ExitKeepsPrintSettings") With {.UseShellExecute = False}
        ' The child gets this run's settings file, so the settings it writes on exit land where
        ' this run reads them.
        start.EnvironmentVariables("CERT_TESTS_SET") = CStr(GetGlobal("gCCFEASETFileName"))
        Using child As Process = Process.Start(start)
            ' The child has three minutes. A failed test in it or a hang fails this one.
            Assert.True(child.WaitForExit(180000))
            Assert.Equal(0, child.ExitCode)
        End Using
        ' All three flags are set to True first, so only the file read below can make them False.
        VELVATIX.FrmReportViewer.blnPrint_Podpis_SPR_VO = True
        VELVATIX.FrmReportViewer.blnPrint_BankInfo_SPR_VO = True
        VELVATIX.FrmReportViewer.blnPrint_Podpis_SPR_PVRF = True
        Run("Common", "ReadCCFEASET")
        Assert.False(VELVATIX.FrmReportViewer.blnPrint_Podpis_SPR_VO)
        Assert.False(VELVATIX.FrmReportViewer.blnPrint_BankInfo_SPR_VO)
        Assert.False(VELVATIX.FrmReportViewer.blnPrint_Podpis_SPR_PVRF)
        ' The 138-И layout then leaves out the signatures (section 7) and the bank's information (section 9).
        Dim spr As Integer = NextSpr("SPR_VAL_OPR")
        Seed138(spr, 1, Date.Today, DBNull.Value, DBNull.Value, 5)
        VELVATIX.FrmReportViewer.Print_SPR_VAL_OPR(0, spr, 1)
        ' Section indexes count from zero, so 6 and 8 are the seventh and ninth sections.
        Assert.Contains("Suppressed sections (index): 6, 8", VELVATIX.FrmReportViewer.Viewer.Text)
        ' The flags are restored, so later tests in this run print with signatures and bank
        ' information.
        VELVATIX.FrmReportViewer.blnPrint_Podpis_SPR_VO = True
        VELVATIX.FrmReportViewer.blnPrint_BankInfo_SPR_VO = True
        VELVATIX.FrmReportViewer.blnPrint_Podpis_SPR_PVRF = True
    End Sub
End Class
