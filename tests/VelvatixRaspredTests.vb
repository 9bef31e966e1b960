Imports System.IO
Imports System.Reflection

''' <summary>
''' VELVATIX's distribution (Распределение): a payment onto supporting documents (FrmRaspOplataSPR_CONFIRM), a
''' return onto payments (FrmRaspOplataOplata), a document onto payments (FrmRaspSPR_CONFIRMOplata from the PD list and
''' the СПД list), ToolBar2's Распределение drop-down, the mass distribution and its mass cancel (FrmAllRASPRED,
''' FrmAllRASPREDCancel) and the control report (FrmOTCHET_RASPRED), against db/57_raspred.sql. The user is USER1. The
''' tests start behind the licence check: FrmMain's participant combos get participant 1 the way Load_CmbResidents
''' fills them after a passed check. Contract 901 (USD) of participant 1 with its PS; payments and documents of export
''' of goods are written here as their cards write them.
''' </summary>
Public Class VelvatixRaspredTests
    Implements IDisposable

    Private Shared main As VELVATIX.FrmMain
    Private Const DOG_ID As Integer = 901
    Private Const PS_ID As Integer = 1901
    ' Payments: two advances received for exported goods (600 and 300 USD), one in EUR, and a return of 100 USD.
    Private Const OPL1 As Integer = 91901, OPL2 As Integer = 91902, OPL_EUR As Integer = 91903, VOZV As Integer = 91904
    ' Documents (export declarations, kind 01 detail 2): 400 and 350 USD in certificate 1, 200 EUR outside any.
    Private Const PD1 As Integer = 91901, PD2 As Integer = 91902, PD_EUR As Integer = 91903

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so this constructor runs before
    ''' each one. The logon and main window are created only once, because `main` is Shared. Every
    ''' later step runs again each time: the role is reset to USER, and the fixture rows are deleted
    ''' and inserted fresh. As a result, every test starts from the same payments and documents with
    ''' no distributions.
    ''' </summary>
    Public Sub New()
        If main Is Nothing Then
            ' The settings file name carries a new GUID, so each run logs on with its own file in
            ' the temp folder rather than one left behind by an earlier run.
            Logon("USER1", "user1", Path.Combine(Path.GetTempPath(), "velvatix_rasp_" & Guid.NewGuid().ToString("N") & ".SET"), numbers:=True)
            main = ShowMain()
        End If
        ' Reset on every construction, because AuditorChoosingARowByHandGetsNoDistributeButton
        ' switches the role to AUDIT. Without this, a later test would run as the auditor.
        SetGlobal("gUserRole", "USER")
        ' Clearing before inserting means a run that stopped half way, without Dispose, cannot
        ' make these fixed-id inserts collide with rows it left behind.
        Clear()
        ' The contract is in USD (840) for 5000. The PS inserted below refers back to it through
        ' DOG_ID and DOG_NPP 1.
        Query("INSERT INTO DOGOVOR (RESIDENT_ID, DOG_ID, DOG_NPP, VID_KONTR, N_KONTR, D_KONTR, PARTNER_ID, KVALK, SUMK) " &
              "VALUES (1, @p0, 1, '1', 'EXP-19', '2024-01-05', 1, '840', 5000)", DOG_ID)
        Query("INSERT INTO PS (RESIDENT_ID, PS_ID, N_PS, D_PS, PRIZ_138, KVALK, SUMK, BANK_ID, DOG_ID, DOG_NPP, D_END) " &
              "VALUES (1, @p0, '24010019/1481/0000/1/1', '2024-01-10', '1', '840', 5000, 1, @p1, 1, '2026-12-31')", PS_ID, DOG_ID)
        ' OPL1 and OPL2 are direction 1 payments in USD, dated 1 and 5 February. OPL_EUR is in
        ' EUR, code 978. VOZV is direction 2 with code 10800. All four hang on the same PS, so
        ' Clear finds them through PS_ID.
        Query("INSERT INTO OPLATA (OPL_ID, RESIDENT_ID, NPP, DIRECTION, KODOP, VALP, SUMP, VALK, SUMK, PS_ID, D_REFER, PRIZ_138) VALUES " &
              "(@p0, 1, 1, '1', '10100', '840', 600, '840', 600, @p4, '2024-02-01', '1'), " &
              "(@p1, 1, 2, '1', '10100', '840', 300, '840', 300, @p4, '2024-02-05', '1'), " &
              "(@p2, 1, 3, '1', '10100', '978', 200, '978', 200, @p4, '2024-02-07', '1'), " &
              "(@p3, 1, 4, '2', '10800', '840', 100, '840', 100, @p4, '2024-02-10', '1')", OPL1, OPL2, OPL_EUR, VOZV, PS_ID)
        ' PD1 and PD2 sit in certificate 1 (SPR_ID 1) with a D_PRED. PD_EUR has SPR_ID and D_PRED
        ' NULL, so it lies outside any certificate. The ids reuse the payment id values, but in a
        ' different table.
        Query("INSERT INTO SPR_CONFIRM (PD_ID, RESIDENT_ID, PS_ID, SPR_ID, NPP, PRIZ_138, BANK_ID, KODD, DIRECTION, D_DOC, N_GTD, " &
              "VALP, SUMP, VALK, SUMK, KKURS, D_PRED) VALUES " &
              "(@p0, 1, @p3, 1, 1, '1', 1, '01', '2', '2024-03-01', 'GTD-19-1', '840', 400, '840', 400, 1, '2024-03-10'), " &
              "(@p1, 1, @p3, 1, 2, '1', 1, '01', '2', '2024-03-05', 'GTD-19-2', '840', 350, '840', 350, 1, '2024-03-10'), " &
              "(@p2, 1, @p3, NULL, 1, '1', 1, '01', '2', '2024-03-07', 'GTD-19-3', '978', 200, '978', 200, 1, NULL)", PD1, PD2, PD_EUR, PS_ID)
        ' The participant has to be chosen before Load_CmbPS, so that the PS combo is filled for
        ' participant 1 and positioned on PS_ID.
        ChooseParticipant()
        VELVATIX.FrmMain.Load_CmbPS(PS_ID)
    End Sub

    ' What this class wrote goes again, so that the other classes find participant 1 as they left it.
    Private Shared Sub Clear()
        ' The link rows go first, then the payments and documents they join, then the PS and
        ' finally the contract. This way no remaining row still refers to one already deleted. The
        ' document delete is limited to the three fixture ids, so a test that inserts its own
        ' document must remove it itself.
        Query("DELETE FROM OPLATA_SPR_CONFIRM WHERE RESIDENT_ID = 1")
        Query("DELETE FROM OPLATA_OPLATA WHERE RESIDENT_ID = 1")
        Query("DELETE FROM OPLATA WHERE RESIDENT_ID = 1 AND PS_ID = @p0", PS_ID)
        Query("DELETE FROM SPR_CONFIRM WHERE RESIDENT_ID = 1 AND PD_ID IN (@p0, @p1, @p2)", PD1, PD2, PD_EUR)
        Query("DELETE FROM PS WHERE RESIDENT_ID = 1 AND PS_ID = @p0", PS_ID)
        Query("DELETE FROM DOGOVOR WHERE RESIDENT_ID = 1 AND DOG_ID = @p0", DOG_ID)
    End Sub

    ''' <summary>
    ''' Runs after each test, whether it passed or failed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Report viewers opened by ControlReportShowsTheEightReports would stay open if an assert
        ' failed in its loop. They are closed here, over a copy of OpenForms, because closing a
        ' form changes that collection while it is being walked.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If TypeOf f Is VELVATIX.FrmReportViewer Then f.Close()
        Next
        ' Clear runs again at the end, so the next test class sees participant 1 without this
        ' class's rows.
        Clear()
    End Sub

    ' The sum payment opl has distributed onto document pd (Nothing: no distribution between them).
    Private Shared Function Distributed(opl As Integer, pd As Integer) As Object
        Dim t As DataTable = Query("SELECT SUMK FROM OPLATA_SPR_CONFIRM WHERE RESIDENT_ID = 1 AND OPL_ID = @p0 AND PD_ID = @p1", opl, pd)
        ' CObj is needed here. Without it, If would infer Decimal from its third operand, and
        ' Nothing would become 0D. Assert.Null could then never tell "no link row" apart from a
        ' zero sum.
        Return If(t.Rows.Count = 0, Nothing, CObj(CDec(t.Rows(0)(0))))
    End Function

    ' The sum return VOZV has distributed onto payment opl.
    Private Shared Function Returned(opl As Integer) As Object
        ' VOZV is the source (OPL_ID) and the payment is the target (OPL_ID2). Only links from
        ' this class's return are found.
        Dim t As DataTable = Query("SELECT SUMK FROM OPLATA_OPLATA WHERE RESIDENT_ID = 1 AND OPL_ID = @p0 AND OPL_ID2 = @p1", VOZV, opl)
        Return If(t.Rows.Count = 0, Nothing, CObj(CDec(t.Rows(0)(0))))
    End Function

    ' Presses a button (a button on a tab page clicks only while its page is shown, as for a user).
    Private Shared Sub Press(f As Control, name As String)
        ' A button on a tab page that is not shown is not visible, so PerformClick would not raise
        ' Click for it.
        Dim b As Button = Find(Of Button)(f, name)
        Dim c As Control = b
        ' Walks every ancestor up to the form and selects each TabPage on the way. This also makes
        ' nested tab controls show the page that holds the button.
        Do While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        Loop
        b.PerformClick()
    End Sub

    Private Shared Sub Choose(f As Form, combo As String, text As String)
        Dim c As ComboBox = Find(Of ComboBox)(f, combo)
        ' FindString matches by prefix, ignoring case, and returns -1 when nothing matches.
        ' Setting -1 clears the choice, and the assert then fails with the combo name and the text
        ' sought.
        c.SelectedIndex = c.FindString(text)
        Assert.True(c.SelectedIndex >= 0, combo & ": " & text)
    End Sub

    ' A list opened from FrmMain's menu; the click runs FrmMain's RunFrmX.
    Private Shared Function OpenList(menuName As String, field As String) As Form
        ' DoEvents lets the window opened by the menu click finish loading before its field is
        ' read.
        Menu(main, menuName).PerformClick()
        Application.DoEvents()
        ' The field is looked up by name whatever its access and whether it is shared or per
        ' instance. If the name is missing, GetField returns Nothing and the GetValue call throws.
        Dim list As Form = CType(main.GetType().GetField(field, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance).GetValue(main), Form)
        ' The list's Tag is stored in the global strLastMDIForm.
        SetGlobal("strLastMDIForm", CStr(list.Tag))
        Return list
    End Function

    ' The rows a grid shows, in its order.
    Private Shared Function Rows(grid As DataGrid) As DataView
        ' Three kinds of DataSource are handled. With a DataSet, DataMember must name the table.
        ' Any other source makes the final CType throw.
        If TypeOf grid.DataSource Is DataView Then Return CType(grid.DataSource, DataView)
        If TypeOf grid.DataSource Is DataTable Then Return CType(grid.DataSource, DataTable).DefaultView
        Return CType(grid.DataSource, DataSet).Tables(grid.DataMember).DefaultView
    End Function

    Private Shared Function Ids(grid As DataGrid, column As String) As List(Of Integer)
        ' The ids come in the view's order, which is the order the grid shows. A DBNull in the
        ' column would make CInt throw.
        Return Rows(grid).Cast(Of DataRowView)().Select(Function(r) CInt(r(column))).ToList()
    End Function

    ' Makes the row with id in column the grid's current one (showing the grid's tab page first, as a user does).
    Private Shared Sub GoRow(grid As DataGrid, column As String, id As Integer)
        Dim c As Control = grid
        Do While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        Loop
        ' The position in Ids is the position in the view, and that is the index CurrentRowIndex
        ' expects. For example, PD2 in a list of {PD1, PD2, PD_EUR} gives row 1.
        Dim i As Integer = Ids(grid, column).IndexOf(id)
        ' Failing loudly here keeps a missing row from quietly leaving some other row current.
        If i < 0 Then Throw New Exception(column & " " & id & " not in " & grid.Name)
        grid.CurrentRowIndex = i
    End Sub

    ' Ticks the rows with these ids in the grid's MARK column, as Enter on a row does.
    Private Shared Sub Tick(grid As DataGrid, column As String, ParamArray ids() As Integer)
        For Each r As DataRowView In Rows(grid)
            ' Ids that are not in the grid are ignored, and rows not named keep their MARK. The
            ' dialog's own buttons then act on whatever is ticked.
            If ids.Contains(CInt(r(column))) Then r("MARK") = True
        Next
    End Sub

    ' Runs a distribution dialog: the first answer works on the dialog (its message boxes answered by the next ones:
    ' OK each), then closes it. Returns the texts of the boxes, after the dialog's own caption.
    Private Shared Function InDialog(open As Action, work As Action(Of Form), boxes As Integer) As List(Of String)
        Dim failed As Exception = Nothing
        ' The first answer is an action on the form, not a dialog result. DialogAnswer is given
        ' the form this way and the work runs inside the open dialog.
        Dim answers As New List(Of Object) From {New Action(Of Form)(Sub(f)
                                                                          Try
                                                                              work(f)
                                                                          Catch ex As Exception
                                                                              failed = ex
                                                                          End Try
                                                                          ' The exception is caught, and the dialog is then
                                                                          ' closed anyway. If the work threw, ShowDialog still
                                                                          ' returns instead of leaving the modal dialog open
                                                                          ' and the test hanging.
                                                                          f.Close()
                                                                      End Sub)}
        ' One OK is queued per expected message box. boxes = 0 queues none, for dialogs that
        ' should show no box at all.
        For i As Integer = 1 To boxes
            answers.Add(DialogResult.OK)
        Next
        ' The answers are in place before open() shows the dialog, because ShowDialog does not
        ' return until the form is closed.
        Using answer As New DialogAnswer(answers.ToArray())
            open()
            ' The failure is raised only after ShowDialog has returned, wrapping the original as
            ' the inner exception. The box texts collected so far are added to the message.
            If failed IsNot Nothing Then Throw New Exception("In the dialog: " & String.Join(" | ", answer.Texts), failed)
            Return answer.Texts
        End Using
    End Function

    Private Shared Function OpenPaymentOntoDocuments(opl As Integer) As Action
        Return Sub()
                   ' The form takes its payment through these Shared fields, so they are set
                   ' before the form is built. Returning an Action defers that until InDialog has
                   ' its answers ready.
                   VELVATIX.FrmRaspOplataSPR_CONFIRM.RESIDENT_ID_Saved = 1
                   VELVATIX.FrmRaspOplataSPR_CONFIRM.OPL_ID_Saved = opl
                   Call New VELVATIX.FrmRaspOplataSPR_CONFIRM().ShowDialog()
               End Sub
    End Function

    <Fact>
    Public Sub PaymentIsDistributedOntoDocumentsInABatchAndTakenBack()
        Dim before As New List(Of Integer), remainder As String = "", after As New List(Of Integer), restored As String = ""
        ' The work reads the grids into outer variables, and the asserts run after the dialog
        ' closes. An assert failing inside the dialog would only surface through InDialog's
        ' wrapper.
        Dim texts As List(Of String) = InDialog(OpenPaymentOntoDocuments(OPL1), Sub(f)
            Dim notRasp As DataGrid = Find(Of DataGrid)(f, "GridAutoNotRasp")
            before = Ids(notRasp, "PD_ID")
            ' All three documents ticked: the two in USD take the payment's 600 (400, then the 200 left of 350).
            Press(f, "btnSelectNotRasp")
            Press(f, "btnAutoRasp")
            remainder = Find(Of TextBox)(f, "TxtRasp_SUMK_Ostatok").Text
            after = Ids(Find(Of DataGrid)(f, "GridAutoRasp"), "PD_ID")
            Press(f, "btnSelectRasp")
            Press(f, "btnAutoCancel")
            restored = Find(Of TextBox)(f, "TxtRasp_SUMK_Ostatok").Text
        End Sub, 3)
        ' The undistributed grid offers the EUR document too, in fixture order, even though it
        ' cannot take this USD payment.
        Assert.Equal({PD1, PD2, PD_EUR}, before)
        Assert.Equal(0D, CDec(remainder))
        Assert.Equal({PD1, PD2}, after)
        ' texts(0) is the dialog's caption. Box 1 reports the payment fully distributed. Box 2 is
        ' the batch summary with two documents, and box 3 the summary of the batch cancel.
        Assert.Contains("Платёж полностью распределён", texts(1))
        Assert.Contains("Успешно обработано" & vbTab & ":  2", texts(2))
        Assert.Contains("Успешно обработано" & vbTab & ":  2", texts(3))
        ' After the cancel the remainder is back to the full 600, and no link rows are left.
        Assert.Equal(600D, CDec(restored))
        Assert.Null(Distributed(OPL1, PD1))
        Assert.Null(Distributed(OPL1, PD2))
    End Sub

    <Fact>
    Public Sub PaymentIsDistributedOntoOneDocumentWithTheSumBoxAndPartlyTakenBack()
        Dim ost As String = "", docLeft As Object = Nothing
        Dim texts As List(Of String) = InDialog(OpenPaymentOntoDocuments(OPL1), Sub(f)
            GoRow(Find(Of DataGrid)(f, "GridHandNotRasp"), "PD_ID", PD2)
            ' 150 onto PD2 leaves the payment 600 - 150 = 450. Cancelling 50 of it leaves 100
            ' distributed, so PD2 has 350 - 100 = 250 left.
            Find(Of TextBox)(f, "TxtSumRasp").Text = "150"
            Press(f, "btnHandRasp")
            ost = Find(Of TextBox)(f, "TxtRasp_SUMK_Ostatok").Text
            Dim hand As DataGrid = Find(Of DataGrid)(f, "GridHandRasp")
            GoRow(hand, "PD_ID", PD2)
            Find(Of TextBox)(f, "TxtSumCancelRasp").Text = "50"
            Press(f, "btnHandCancel")
            ' The remainder is read from the undistributed grid, which the form reloads after the
            ' cancel. So 250 is what the form itself shows for PD2.
            docLeft = Rows(Find(Of DataGrid)(f, "GridHandNotRasp")).Cast(Of DataRowView)().First(Function(r) CInt(r("PD_ID")) = PD2)("SUM_OST")
        End Sub, 2)
        Assert.Equal("Распределение выполнено успешно.", texts(1))
        Assert.Equal("Отмена распределения выполнена успешно.", texts(2))
        Assert.Equal(450D, CDec(ost))
        Assert.Equal(100D, CDec(Distributed(OPL1, PD2)))
        Assert.Equal(250D, CDec(docLeft))
        ' The lists read the sums back: the payment's remainder, the document's distributed sum.
        Dim pay As DataRow = Query("CALL U_OPLATA_SELECT_BY_ID(1, @p0)", OPL1).Rows(0)
        ' U_OPLATA_SELECT_BY_ID gives 600 - 100 = 500 left on the payment and 100 distributed onto
        ' documents. This agrees with the link row.
        Assert.Equal(500D, CDec(pay("SUMK_OSTATOK")))
        Assert.Equal(100D, CDec(pay("SUMK_RASP_PD")))
    End Sub

    <Fact>
    Public Sub PaymentFormRefusesASumBeyondTheRemainderNothingChosenAndAnotherCurrency()
        Dim otherCurrency As Boolean = True
        ' OPL2 carries 300, and three boxes are expected: two refusals and the one for an empty
        ' selection.
        Dim texts As List(Of String) = InDialog(OpenPaymentOntoDocuments(OPL2), Sub(f)
            Dim hand As DataGrid = Find(Of DataGrid)(f, "GridHandNotRasp")
            Dim sum As TextBox = Find(Of TextBox)(f, "TxtSumRasp")
            GoRow(hand, "PD_ID", PD2)
            ' 351 is one over PD2's 350 but within the payment's 300? No: it is checked against
            ' the document first. The PD-remainder refusal comes first (texts(1)).
            sum.Text = "351"
            Press(f, "btnHandRasp")
            GoRow(hand, "PD_ID", PD1)
            ' 301 fits PD1's 400 but exceeds OPL2's 300, so the payment-remainder refusal comes
            ' second (texts(2)).
            sum.Text = "301"
            Press(f, "btnHandRasp")
            ' A document in another currency cannot be chosen for distribution.
            GoRow(hand, "PD_ID", PD_EUR)
            ' Only Enabled is read. Pressing a disabled button would do nothing, since
            ' PerformClick needs the button to be selectable.
            otherCurrency = Find(Of Button)(f, "btnHandRasp").Enabled
            Press(f, "btnAutoRasp")
        End Sub, 3)
        Assert.Equal("Сумма к распределению не может быть больше остатка на ПД.", texts(1))
        Assert.Equal("Сумма к распределению не может быть больше остатка на Платеже.", texts(2))
        Assert.False(otherCurrency)
        Assert.Equal("Не выбраны ПД для распределения.", texts(3))
        ' All three refusals leave OPLATA_SPR_CONFIRM empty.
        Assert.Equal(0, Query("SELECT * FROM OPLATA_SPR_CONFIRM WHERE RESIDENT_ID = 1").Rows.Count)
        ' The procedure refuses what the form lets through: another currency, a sum beyond the remainder.
        Assert.Equal(40, CInt(Query("CALL U_OPLATA_SPR_CONFIRM_RASPRED(1, @p0, @p1, '10', 'USER1', 0)", OPL2, PD_EUR).Rows(0)("RC")))
        ' '1,000.00' is 1000, over OPL2's 300. The RC returned differs from the currency case
        ' above.
        Assert.Equal(31, CInt(Query("CALL U_OPLATA_SPR_CONFIRM_RASPRED(1, @p0, @p1, '1,000.00', 'USER1', 0)", OPL2, PD1).Rows(0)("RC")))
    End Sub

    Private Shared Function OpenReturnOntoPayments() As Action
        Return Sub()
                   VELVATIX.FrmRaspOplataOplata.RESIDENT_ID_Saved = 1
                   VELVATIX.FrmRaspOplataOplata.OPL_ID_Saved = VOZV
                   Call New VELVATIX.FrmRaspOplataOplata().ShowDialog()
               End Sub
    End Function

    <Fact>
    Public Sub ReturnIsDistributedOntoPaymentsAndTakenBack()
        Dim listed As New List(Of Integer), caption As String = "", ost As String = "", onto As New List(Of Integer)
        Dim texts As List(Of String) = InDialog(OpenReturnOntoPayments(), Sub(f)
            ' The caption is taken while the form is open, because after Close the work action has
            ' no form to read.
            caption = f.Text
            listed = Ids(Find(Of DataGrid)(f, "GridHandNotRasp"), "OPL_ID")
            GoRow(Find(Of DataGrid)(f, "GridHandNotRasp"), "OPL_ID", OPL1)
            ' 60 of the return's 100 go onto OPL1. The 40 left are taken by the batch below.
            Find(Of TextBox)(f, "TxtSumRasp").Text = "60"
            Press(f, "btnHandRasp")
            ' The 40 left go onto the second payment in a batch.
            Tick(Find(Of DataGrid)(f, "GridAutoNotRasp"), "OPL_ID", OPL2)
            ' The ticked OPL2 takes the full 40 left, so the return's remainder is 100 - 60 - 40 =
            ' 0.
            Press(f, "btnAutoRasp")
            ost = Find(Of TextBox)(f, "TxtRasp_SUMK_Ostatok").Text
            onto = Ids(Find(Of DataGrid)(f, "GridAutoRasp"), "OPL_ID")
        End Sub, 3)
        Assert.Equal("Распределение Возврата на Платежи (Экспорт товаров)", caption)
        ' All three direction 1 payments are offered, the EUR one included. VOZV itself is not
        ' among them.
        Assert.Equal({OPL1, OPL2, OPL_EUR}, listed)
        Assert.Equal("Распределение выполнено успешно.", texts(1))
        Assert.Contains("Возврат полностью распределён", texts(2))
        Assert.Equal(0D, CDec(ost))
        Assert.Equal({OPL1, OPL2}, onto)
        ' Distributing the return lowers OPL1's remainder: 600 - 60 = 540.
        Assert.Equal(60D, CDec(Returned(OPL1)))
        Assert.Equal(40D, CDec(Returned(OPL2)))
        Assert.Equal(540D, CDec(Query("CALL U_OPLATA_SELECT_BY_ID(1, @p0)", OPL1).Rows(0)("SUMK_OSTATOK")))

        ' A second dialog on the same return. Its lists are loaded from the rows the first dialog
        ' wrote.
        texts = InDialog(OpenReturnOntoPayments(), Sub(f)
            GoRow(Find(Of DataGrid)(f, "GridHandRasp"), "OPL_ID", OPL1)
            Find(Of TextBox)(f, "TxtSumCancelRasp").Text = "60"
            Press(f, "btnHandCancel")
            ' After the hand cancel of OPL1, only OPL2's link is left. That is why the batch
            ' cancel reports one row processed.
            Press(f, "btnSelectRasp")
            Press(f, "btnAutoCancel")
            ost = Find(Of TextBox)(f, "TxtRasp_SUMK_Ostatok").Text
        End Sub, 2)
        ' texts(1) is the hand cancel's box and texts(2) the batch cancel's summary, so the cancel
        ' leaves the full 100 undistributed.
        Assert.Contains("Успешно обработано" & vbTab & ":  1", texts(2))
        Assert.Equal(100D, CDec(ost))
        Assert.Null(Returned(OPL1))
        Assert.Null(Returned(OPL2))
    End Sub

    <Fact>
    Public Sub ReturnIsDistributedByHandOntoTwoPaymentsInARowAndTakenBackFromTheSecond()
        ' Each distribution reloads the lists; the rows chosen after it are the ones that take the sums.
        Dim texts As List(Of String) = InDialog(OpenReturnOntoPayments(), Sub(f)
            ' Each press reloads GridHandNotRasp. The grid is looked up again and GoRow runs on
            ' each pass, so the sum goes onto the row chosen after the reload.
            For Each opl As Integer In {OPL1, OPL2}
                GoRow(Find(Of DataGrid)(f, "GridHandNotRasp"), "OPL_ID", opl)
                Find(Of TextBox)(f, "TxtSumRasp").Text = If(opl = OPL1, "10", "20")
                Press(f, "btnHandRasp")
            Next
            GoRow(Find(Of DataGrid)(f, "GridHandRasp"), "OPL_ID", OPL2)
            Find(Of TextBox)(f, "TxtSumCancelRasp").Text = "20"
            Press(f, "btnHandCancel")
        End Sub, 3)
        ' Boxes 1 and 2 are the two distributions (10 and 20), and box 3 is the cancel. Only
        ' OPL2's 20 is taken back.
        Assert.Equal("Отмена распределения выполнена успешно.", texts(3))
        Assert.Equal(10D, CDec(Returned(OPL1)))
        Assert.Null(Returned(OPL2))
    End Sub

    <Fact>
    Public Sub ReturnEnteredInThePaymentCardIsDistributedOntoAPayment()
        ' A return to the non-resident (138-I code 10800) entered in the card as a user enters it, then chosen in the list.
        OpenList("MnuOplata", "FFrmOplata")
        Dim texts As List(Of String) = InDialog(AddressOf VELVATIX.FrmMain.ButtonAddClick, Sub(f)
            ' Index 1 of the direction combo gives the direction of a return, as VOZV's fixture
            ' row has.
            Find(Of ComboBox)(f, "cmbDIRECTION").SelectedIndex = 1
            Choose(f, "cmbNumSchet", "40702840400000000001")
            Find(Of ComboBox)(f, "cmbKODOP").Text = "10800"
            Find(Of ComboBox)(f, "cmbVALP").Text = "840"
            Find(Of TextBox)(f, "tbSUMP").Text = "50.00"
            Find(Of ComboBox)(f, "cmbVALK").Text = "840"
            Find(Of TextBox)(f, "tbSUMK").Text = "50.00"
            Find(Of TextBox)(f, "tbKKURS").Text = "1"
            Find(Of TextBox)(f, "tbD_REFER").Text = "12.02.2024"
            Find(Of ComboBox)(f, "cmbCountry").Text = "276"
            ' BtnAdd is on a tab page of the card. Press selects that page before clicking.
            Press(f, "BtnAdd")
        End Sub, 1)
        Assert.Equal("Платёж добавлен в базу данных.", texts(1))
        ' The fixture has no payment with code 10800 and sum 50, so the one found is the one just
        ' added through the card.
        Dim id As Integer = CInt(Query("SELECT OPL_ID FROM OPLATA WHERE RESIDENT_ID = 1 AND KODOP = '10800' AND SUMK = 50").Rows(0)(0))
        ' RunRaspredOplataToOplata works on the list's current row, so the new payment is made
        ' current first.
        GoRow(VELVATIX.FrmOplata.FGrid, "OPL_ID", id)
        texts = InDialog(AddressOf VELVATIX.FrmOplata.RunRaspredOplataToOplata, Sub(f)
            GoRow(Find(Of DataGrid)(f, "GridHandNotRasp"), "OPL_ID", OPL1)
            Find(Of TextBox)(f, "TxtSumRasp").Text = "30"
            Press(f, "btnHandRasp")
        End Sub, 1)
        Assert.Equal("Распределение выполнено успешно.", texts(1))
        ' 30 fits the new return's 50 and OPL1's 600. The link is read by the return's own id, not
        ' through Returned, which only knows VOZV.
        Assert.Equal(30D, CDec(Query("SELECT SUMK FROM OPLATA_OPLATA WHERE OPL_ID = @p0 AND OPL_ID2 = @p1", id, OPL1).Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ReturnFormRefusesASumBeyondTheRemainderNothingChosenAndAnotherCurrency()
        Dim otherCurrency As Boolean = True
        Dim texts As List(Of String) = InDialog(OpenReturnOntoPayments(), Sub(f)
            Dim hand As DataGrid = Find(Of DataGrid)(f, "GridHandNotRasp")
            GoRow(hand, "OPL_ID", OPL1)
            Find(Of TextBox)(f, "TxtSumRasp").Text = "101"
            Press(f, "btnHandRasp")
            GoRow(hand, "OPL_ID", OPL_EUR)
            otherCurrency = Find(Of Button)(f, "btnHandRasp").Enabled
            Press(f, "btnAutoRasp")
        End Sub, 2)
        Assert.Equal("Сумма к распределению не может быть больше остатка на Возврате.", texts(1))
        Assert.False(otherCurrency)
        Assert.Equal("Не выбраны Платежи для распределения.", texts(2))
        Assert.Equal(0, Query("SELECT * FROM OPLATA_OPLATA WHERE RESIDENT_ID = 1").Rows.Count)
        Assert.Equal(40, CInt(Query("CALL U_OPLATA_OPLATA_RASPRED(1, @p0, @p1, '10', 'USER1', 0)", VOZV, OPL_EUR).Rows(0)("RC")))
    End Sub

    <Fact>
    Public Sub DocumentIsDistributedOntoPaymentsFromThePdListAndTheCertificateList()
        ' From the PD list: 100 of the first payment by hand onto the second document.
        OpenList("MnuPD", "FFrmPD")
        ' RunRaspredPDToOplata works on the list's current row, so PD2 is chosen before the call.
        GoRow(VELVATIX.FrmPD.FGrid, "PD_ID", PD2)
        Dim caption As String = "", ost As String = ""
        Dim texts As List(Of String) = InDialog(AddressOf VELVATIX.FrmPD.RunRaspredPDToOplata, Sub(f)
            caption = f.Text
            GoRow(Find(Of DataGrid)(f, "GridHandNotRasp"), "OPL_ID", OPL1)
            Find(Of TextBox)(f, "TxtSumRasp").Text = "100"
            Press(f, "btnHandRasp")
            ost = Find(Of TextBox)(f, "TxtRasp_SUMK_Ostatok").Text
        End Sub, 1)
        Assert.Equal("Распределение ПД на Платежи (Экспорт товаров)", caption)
        Assert.Equal("Распределение выполнено успешно.", texts(1))
        ' PD2's 350 less the 100 taken by hand leaves 250.
        Assert.Equal(250D, CDec(ost))
        Assert.Equal(100D, CDec(Distributed(OPL1, PD2)))

        ' From the СПД list (certificate 1 of the PS): the first document, in a batch, takes its 400 from the first payment.
        VELVATIX.FrmMain.Position_InCmbPS(PS_ID)
        OpenList("MnuSPR_CONFIRM", "FFrmSPR_CONFIRM")
        VELVATIX.FrmSPR_CONFIRM.Load_Cmb(1)
        ' DoEvents lets the grid fill for the chosen certificate before GoRow searches it.
        Application.DoEvents()
        GoRow(VELVATIX.FrmSPR_CONFIRM.FGrid, "PD_ID", PD1)
        texts = InDialog(AddressOf VELVATIX.FrmSPR_CONFIRM.RunRaspredSPR_CONFIRMToOplata, Sub(f)
            Press(f, "btnSelectNotRasp")
            Press(f, "btnAutoRasp")
            ost = Find(Of TextBox)(f, "TxtRasp_SUMK_Ostatok").Text
        End Sub, 2)
        ' PD1's 400 all come from OPL1, which still has 500 after the 100 above. OPL2 keeps no
        ' link. The two boxes are the full-distribution notice and the batch summary.
        Assert.Contains("ПД полностью распределён", texts(1))
        Assert.Equal(0D, CDec(ost))
        Assert.Equal(400D, CDec(Distributed(OPL1, PD1)))
        Assert.Null(Distributed(OPL2, PD1))
    End Sub

    ' A customs declaration on exported goods (01_3) entered with direction 1 is still export of goods: the export
    ' payments are offered and take it.
    <Fact>
    Public Sub ExportDeclarationWithDirectionOneIsDistributedOntoTheExportPayments()
        ' This id is outside the three that Clear deletes. The Finally block below therefore
        ' removes this document and its link.
        Const PD_GTD As Integer = 91905
        Query("INSERT INTO SPR_CONFIRM (PD_ID, RESIDENT_ID, PS_ID, SPR_ID, NPP, PRIZ_138, BANK_ID, KODD, DIRECTION, D_DOC, N_GTD, " &
              "VALP, SUMP, VALK, SUMK, KKURS) VALUES (@p0, 1, @p1, NULL, 2, '1', 1, '01_3', '1', '2024-03-09', 'GTD-19-4', " &
              "'840', 120, '840', 120, 1)", PD_GTD, PS_ID)
        ' The Try makes the cleanup run even when an assert fails, so the extra document cannot
        ' reach the next test.
        Try
            Dim caption As String = "", offered As New List(Of Integer)
            Dim texts As List(Of String) = InDialog(Sub()
                                                        VELVATIX.FrmRaspSPR_CONFIRMOplata.RESIDENT_ID_Saved = 1
                                                        VELVATIX.FrmRaspSPR_CONFIRMOplata.PD_ID_Saved = PD_GTD
                                                        Call New VELVATIX.FrmRaspSPR_CONFIRMOplata().ShowDialog()
                                                    End Sub, Sub(f)
                caption = f.Text
                Dim notRasp As DataGrid = Find(Of DataGrid)(f, "GridHandNotRasp")
                offered = Ids(notRasp, "OPL_ID")
                GoRow(notRasp, "OPL_ID", OPL2)
                Find(Of TextBox)(f, "TxtSumRasp").Text = "120"
                Press(f, "btnHandRasp")
            End Sub, 1)
            Assert.Equal("Распределение ПД на Платежи (Экспорт товаров)", caption)
            Assert.Contains(OPL1, offered)
            Assert.Equal("Распределение выполнено успешно.", texts(1))
            Assert.Equal(120D, CDec(Distributed(OPL2, PD_GTD)))
        Finally
            ' The link row goes before the document, as in Clear.
            Query("DELETE FROM OPLATA_SPR_CONFIRM WHERE RESIDENT_ID = 1 AND PD_ID = @p0", PD_GTD)
            Query("DELETE FROM SPR_CONFIRM WHERE RESIDENT_ID = 1 AND PD_ID = @p0", PD_GTD)
        End Try
    End Sub

    <Fact>
    Public Sub AuditorChoosingARowByHandGetsNoDistributeButton()
        ' The auditor sees the three distribution forms but does not distribute: choosing a row in the currency of the
        ' payment, the return or the document leaves the hand distribution button off.
        SetGlobal("gUserRole", "AUDIT")
        Dim enabled As New List(Of Boolean)
        ' A factory that builds one work action per form. Each action makes a row current and
        ' records whether the hand button is enabled.
        Dim look As Func(Of String, Integer, Action(Of Form)) = Function(column, id) Sub(f)
                                                                                        GoRow(Find(Of DataGrid)(f, "GridHandNotRasp"), column, id)
                                                                                        enabled.Add(Find(Of Button)(f, "btnHandRasp").Enabled)
                                                                                    End Sub
        ' boxes = 0: the auditor's forms are expected to show no message box.
        InDialog(OpenPaymentOntoDocuments(OPL1), look("PD_ID", PD2), 0)
        InDialog(OpenReturnOntoPayments(), look("OPL_ID", OPL2), 0)
        InDialog(Sub()
                     VELVATIX.FrmRaspSPR_CONFIRMOplata.RESIDENT_ID_Saved = 1
                     VELVATIX.FrmRaspSPR_CONFIRMOplata.PD_ID_Saved = PD1
                     Call New VELVATIX.FrmRaspSPR_CONFIRMOplata().ShowDialog()
                 End Sub, look("OPL_ID", OPL2), 0)
        ' The three forms are asked in this order: payment onto document PD2, return onto payment
        ' OPL2, document PD1 onto payment OPL2. All three leave the button off.
        Assert.Equal({False, False, False}, enabled)
    End Sub

    ' Raises the drop-down's Popup as a click on ToolBar2's arrow does, and tells which items are enabled.
    Private Shared Function DropDown() As Dictionary(Of String, Boolean)
        ' The drop-down is reached through FrmMain's CnttMnuRaspred property. It is read whatever
        ' its access.
        Dim menu As ContextMenu = CType(main.GetType().GetProperty("CnttMnuRaspred", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), ContextMenu)
        ' OnPopup is protected, so it is invoked by reflection. This raises Popup and runs the
        ' handlers that set the items' Enabled states.
        GetType(ContextMenu).GetMethod("OnPopup", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(menu, {EventArgs.Empty})
        ' Hidden items are left out, and the rest are keyed by their text. Two visible items with
        ' one text would make ToDictionary throw.
        Return menu.MenuItems.Cast(Of MenuItem)().Where(Function(m) m.Visible).ToDictionary(Function(m) m.Text, Function(m) m.Enabled)
    End Function

    <Fact>
    Public Sub DropDownItemsFollowTheCurrentRow()
        Dim list As Form = OpenList("MnuOplata", "FFrmOplata")
        ' The list is activated and the queued messages are run, so it is the active form when the
        ' drop-down is raised.
        list.Activate()
        Application.DoEvents()
        GoRow(VELVATIX.FrmOplata.FGrid, "OPL_ID", OPL1)
        Dim items As Dictionary(Of String, Boolean) = DropDown()
        ' On a payment row the first visible item is on and the second off. On the return row VOZV
        ' it is the other way round.
        Assert.Equal({True, False}, items.Values.ToArray())
        GoRow(VELVATIX.FrmOplata.FGrid, "OPL_ID", VOZV)
        Assert.Equal({False, True}, DropDown().Values.ToArray())

        ' PD1 is marked PR_NOT_CALC. Below, that document's row gets the one visible item
        ' disabled, while PD2's keeps it enabled.
        Query("UPDATE SPR_CONFIRM SET PR_NOT_CALC = '1' WHERE RESIDENT_ID = 1 AND PD_ID = @p0", PD1)
        VELVATIX.FrmMain.Position_InCmbPS(PS_ID)
        list = OpenList("MnuSPR_CONFIRM", "FFrmSPR_CONFIRM")
        VELVATIX.FrmSPR_CONFIRM.Load_Cmb(1)
        list.Activate()
        Application.DoEvents()
        GoRow(VELVATIX.FrmSPR_CONFIRM.FGrid, "PD_ID", PD2)
        Assert.Equal({True}, DropDown().Values.ToArray())
        GoRow(VELVATIX.FrmSPR_CONFIRM.FGrid, "PD_ID", PD1)
        Assert.Equal({False}, DropDown().Values.ToArray())
    End Sub

    ' Opens FrmAllRASPRED / FrmAllRASPREDCancel for participant 1 and contract 901, does what is asked, presses btnRun,
    ' confirms both questions; returns the texts of the boxes.
    Private Shared Function Mass(form As Form, setUp As Action(Of Form), boxes As Object()) As List(Of String)
        ' The answers are in place before Show, since btnRun's message boxes are modal and would
        ' otherwise wait for a user.
        Using answer As New DialogAnswer(boxes)
            form.Show()
            Choose(form, "cmbResidents", "Общество")
            Choose(form, "cmbDOGOVOR", "Договор № EXP-19")
            setUp(form)
            Press(form, "btnRun")
            ' The form is closed inside the Using, so DialogAnswer is still active should closing
            ' raise a box.
            form.Close()
            Return answer.Texts
        End Using
    End Function

    <Fact>
    Public Sub MassDistributionInCalendarOrderAndItsMassCancel()
        ' btnClear is pressed first, then only ChkExport is ticked, so the mass run works on
        ' export of goods alone.
        Dim texts As List(Of String) = Mass(New VELVATIX.FrmAllRASPRED, Sub(f)
                                                                                            Press(f, "btnClear")
                                                                                            Find(Of CheckBox)(f, "ChkExport").Checked = True
                                                                                        End Sub,
                                            {DialogResult.OK, DialogResult.OK, DialogResult.OK})
        ' texts(2) is the result box after the two questions. It counts three documents and three
        ' payments touched.
        Assert.Contains("Экспорт товаров (ПД)" & vbTab & ":  3", texts(2))
        Assert.Contains("Экспорт товаров (Платежи)" & vbTab & ":  3", texts(2))
        ' The earliest document takes the earliest payment; the EUR document the EUR payment.
        Assert.Equal(400D, CDec(Distributed(OPL1, PD1)))
        Assert.Equal(200D, CDec(Distributed(OPL1, PD2)))
        Assert.Equal(150D, CDec(Distributed(OPL2, PD2)))
        Assert.Equal(200D, CDec(Distributed(OPL_EUR, PD_EUR)))

        ' The cancel form needs no setup. It removes the four links made above.
        texts = Mass(New VELVATIX.FrmAllRASPREDCancel, Sub(f) Return, {DialogResult.OK, DialogResult.OK, DialogResult.OK})
        Assert.Contains("Всего отменено распределений: 4", texts(2))
        Assert.Equal(0, Query("SELECT * FROM OPLATA_SPR_CONFIRM WHERE RESIDENT_ID = 1").Rows.Count)
    End Sub

    <Fact>
    Public Sub MassFormsAskForTheKindAndTheDates()
        ' With every kind cleared, btnRun answers with one box (texts(0)) instead of the two
        ' questions.
        Dim texts As List(Of String) = Mass(New VELVATIX.FrmAllRASPRED, Sub(f) Press(f, "btnClear"), {DialogResult.OK})
        Assert.StartsWith("Укажите тип информации для массового распределения", texts(0))
        ' Ticking ChkCancel without filling a date range gives the date-range prompt as the only
        ' box.
        texts = Mass(New VELVATIX.FrmAllRASPREDCancel, Sub(f) Find(Of CheckBox)(f, "ChkCancel").Checked = True, {DialogResult.OK})
        Assert.Equal("Укажите Диапазон даты и времени выполнения последнего распределения ПД на Платежи.", texts(0))
    End Sub

    <Fact>
    Public Sub ControlReportShowsTheEightReports()
        ' The report form is shown and not run as a dialog, so its controls are set directly and
        ' the viewers it opens are collected from OpenForms.
        Dim report As New VELVATIX.FrmOTCHET_RASPRED
        report.Show()
        Choose(report, "cmbResidents", "Общество")
        Choose(report, "cmbDOGOVOR", "Договор № EXP-19")
        ' The with-remainder choice is what puts @OST_NOTRASPRED = 1 and the caption line checked
        ' below into each report.
        Find(Of RadioButton)(report, "RadioBtnRaspred_S_Ost").Checked = True
        For Each c As String In {"ChkImport", "ChkImportUsl", "ChkExport", "ChkExportUsl"}
            Find(Of CheckBox)(report, c).Checked = True
        Next
        Dim shown As New List(Of String)
        ' On the first pass each listed button is checked. On the second pass each partner is
        ' checked instead, so every kind is printed in both directions.
        For Each direction As Boolean In {True, False}
            For Each r As String In {"RadioBtnImportTov_VidOplata_PD", "RadioBtnImportUsl_VidOplata_PD", "RadioBtnExportTov_VidPD_Oplata", "RadioBtnExportUsl_VidPD_Oplata"}
                Find(Of RadioButton)(report, r).Checked = direction
                ' The Replace chain swaps the two suffixes through the VidPD_XXX placeholder. For
                ' example, RadioBtnImportTov_VidOplata_PD becomes RadioBtnImportTov_VidPD_Oplata,
                ' and RadioBtnExportTov_VidPD_Oplata becomes RadioBtnExportTov_VidOplata_PD.
                Find(Of RadioButton)(report, r.Replace("VidOplata_PD", "VidPD_XXX").Replace("VidPD_Oplata", "VidOplata_PD").Replace("VidPD_XXX", "VidPD_Oplata")).Checked = Not direction
            Next
            Press(report, "btnPrint")
            ' Every viewer opened by this press is checked and then closed before the next pass.
            ' This way the second pass does not see the first pass's viewers again.
            For Each w As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) TypeOf x Is VELVATIX.FrmReportViewer).ToArray()
                Dim text As String = Find(Of Control)(w, "CrystalReportViewer3").Text
                Assert.Contains("@RESIDENT_ID = 1", text)
                Assert.Contains("@DOG_ID = " & DOG_ID, text)
                Assert.Contains("@OST_NOTRASPRED = 1", text)
                Assert.Contains("Распределение: с остатком", text)
                ' The first non-empty line of the viewer text is kept. It names the report file.
                shown.Add(text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)(0))
                w.Close()
            Next
        Next
        report.Close()
        ' The order in which viewers open is not part of the check. The names are sorted and
        ' compared to the eight expected files: four kinds, each in both directions.
        shown.Sort()
        Assert.Equal({"Report: Raspred_EXPORT_TOV.rpt", "Report: Raspred_EXPORT_TOV__OPLATA_PD.rpt", "Report: Raspred_EXPORT_USL.rpt",
                      "Report: Raspred_EXPORT_USL__OPLATA_PD.rpt", "Report: Raspred_IMPORT_TOV.rpt", "Report: Raspred_IMPORT_TOV__PD_OPLATA.rpt",
                      "Report: Raspred_IMPORT_USL.rpt", "Report: Raspred_IMPORT_USL__PD_OPLATA.rpt"}, shown)
    End Sub
End Class
