Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection

''' <summary>
''' VELVATIX's contracts: the contract list FrmDOGOVOR with its filters, the contract and credit
''' cards, and the bank control sheet sections tied to a PS (tranches, principal-debt changes, credit as
''' prepayment or deferral, obligations met otherwise, security), the contract reports and the global contract
''' search, against db/52_contracts.sql. The user is USER1 of db/00_base.sql. The tests start behind the licence
''' check: FrmMain is not loaded (its check refuses the test participants); participant 1 is put into FrmMain's
''' participant combos the way Load_CmbResidents does after a passed check, and a PS into its PS combos the way
''' Load_CmbPS does.
''' </summary>
Public Class VelvatixContractsTests
    Implements IDisposable
    ' The program reads dates and sums the Russian way (dd.MM.yyyy, decimal comma), as on its users' machines.
    Private ReadOnly culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    Private ReadOnly separators As Object() = {GetGlobal("strDecimalSymbol"), GetGlobal("strDigitGroupingSymbol")}
    Private Shared main As VELVATIX.FrmMain
    ' Numbers of this run's contracts and PS stay apart from earlier runs' rows.
    Private Shared ReadOnly Tag As String = (Date.Now.Ticks \ 10000000 Mod 100000000).ToString("00000000")
    Private Shared serial As Integer

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Run("Common", "ReadRegionalOptions")   ' as VK.AppMain's CheckNumbersOptions does
        If main Is Nothing Then
            Logon("USER1", "user1", Path.Combine(Path.GetTempPath(), "velvatix_dog_" & Guid.NewGuid().ToString("N") & ".SET"))
            ' FrmMain loads as the program shows it: its licence check refuses both participants (each refusal a
            ' message box, answered here) and it stays without a participant.
            main = ShowMain()
        End If
        SetGlobal("gUserRole", "USER")
        ChooseParticipant()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = culture
        SetGlobal("strDecimalSymbol", separators(0))
        SetGlobal("strDigitGroupingSymbol", separators(1))
    End Sub

    Private Shared Function Member(owner As Object, name As String) As Object
        Const all As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.FlattenHierarchy
        Dim p As PropertyInfo = owner.GetType().GetProperty(name, all)
        If p IsNot Nothing Then Return p.GetValue(owner)
        Return owner.GetType().GetField(name, all).GetValue(owner)
    End Function

    Private Shared Sub Click(owner As Object, item As String)
        CType(Member(owner, item), MenuItem).PerformClick()
        Application.DoEvents()
    End Sub

    ' A list form opened from FrmMain's menu, made the active list as its Activated does.
    Private Shared Function OpenList(menuName As String, field As String) As Form
        Click(main, menuName)
        Dim list As Form = CType(Member(main, field), Form)
        Assert.Same(main, list.MdiParent)
        ' The list has loaded (state 0, a shown list) although FrmMain itself is not shown.
        Assert.Equal(0, CInt(App.GetType("VELVATIX." & CStr(list.Tag), True).GetField("intStateFrm").GetValue(Nothing)))
        SetGlobal("strLastMDIForm", CStr(list.Tag))
        Return list
    End Function

    ' An action on a dialog, run from the dialog's own message loop so that the boxes it opens are answered, once
    ' the dialog is on top (a box its Load opened has been answered).
    Private Shared Function Later(ByVal act As Action(Of Form)) As Action(Of Form)
        Return Sub(f As Form)
                   Dim t As New Timer With {.Interval = 50}
                   AddHandler t.Tick, Sub()
                                          If Application.OpenForms(Application.OpenForms.Count - 1) IsNot f Then Return
                                          t.Stop()
                                          t.Dispose()
                                          act(f)
                                      End Sub
                   t.Start()
               End Sub
    End Function

    ' Fills a dialog, presses one of its buttons, then closes it unless it closed itself.
    Private Shared Function Press(button As String, Optional fill As Action(Of Form) = Nothing, Optional close As Boolean = True) As Action(Of Form)
        Return Later(Sub(f)
                         If fill IsNot Nothing Then fill(f)
                         Find(Of Button)(f, button).PerformClick()
                         If close AndAlso Not f.IsDisposed AndAlso f.Visible Then f.Close()
                     End Sub)
    End Function

    ' Answers for a run of dialogs: a form whose class is named gets its action, any other box is closed with OK
    ' (the card's PS, payment and document tabs report the lists whose areas are not loaded yet).
    Private Shared Function Dialogs(ParamArray actions() As (Form As String, Act As Action(Of Form))) As Object()
        Dim answer As Action(Of Form) = Sub(f)
                                            For Each a In actions
                                                If f.GetType().Name = a.Form Then a.Act(f) : Return
                                            Next
                                            f.DialogResult = DialogResult.OK
                                        End Sub
        Return Enumerable.Repeat(Of Object)(answer, 12).ToArray()
    End Function

    Private Shared Function Column(grid As DataGrid, name As String) As List(Of String)
        Dim rows As IEnumerable(Of DataRow)
        If TypeOf grid.DataSource Is DataView Then
            rows = CType(grid.DataSource, DataView).Cast(Of DataRowView)().Select(Function(v) v.Row)
        Else
            rows = CType(grid.DataSource, DataSet).Tables(grid.DataMember).Rows.Cast(Of DataRow)()
        End If
        Return rows.Select(Function(r) r(name).ToString()).ToList()
    End Function

    Private Shared Function Unique(prefix As String) As String
        serial += 1
        Return prefix & Tag & "-" & serial.ToString()
    End Function

    ' A contract (DOG_NPP 1) of participant 1, as the contract card saves it.
    Private Shared Function NewContract(vid As String, number As String, Optional partner As Integer = 1, Optional kvalk As String = "840") As Integer
        Dim t As DataTable = Query("EXECUTE U_DOGOVOR_INSERT @RESIDENT_ID = 1, @DOG_ID = 0, @VID_KONTR = @p0, @N_KONTR = @p1," &
                                   " @D_KONTR = '20100110', @PARTNER_ID = @p2, @KVALK = @p3, @SUMK = 100000.00, @USER_ID = 'USER1', @RC = 0",
                                   vid, number, partner, kvalk)
        Assert.Equal(0, CInt(t.Rows(0)("RC")))
        Return CInt(t.Rows(0)("DOG_ID"))
    End Function

    ' A PS of participant 1 under a contract row (kind = the 20th character of its number), put into FrmMain's
    ' PS combos as the current PS.
    Private Shared Function NewPS(dogId As Integer, kind As String, Optional dogNpp As Integer = 1) As Integer
        Dim id As Integer = CInt(Query("SELECT COALESCE(MAX(PS_ID), 0) + 1 FROM PS WHERE RESIDENT_ID = 1").Rows(0)(0))
        Dim nps As String = Tag & "/1481/0000/" & kind & "/1"
        Query("INSERT INTO PS (RESIDENT_ID, PS_ID, DOG_ID, DOG_NPP, BANK_ID, PARTNER_ID, N_PS, D_PS, PRIZ_138, N_KONTR, D_KONTR, KVALK, SUMK)" &
              " SELECT 1, @p0, d.DOG_ID, d.DOG_NPP, 1, d.PARTNER_ID, @p1, '2010-01-15', '0', d.N_KONTR, d.D_KONTR, d.KVALK, d.SUMK" &
              " FROM DOGOVOR d WHERE d.RESIDENT_ID = 1 AND d.DOG_ID = @p2 AND d.DOG_NPP = @p3", id, nps, dogId, dogNpp)
        VELVATIX.FrmMain.Load_CmbPS(id)
        Assert.Equal(id, CInt(Run("VELVATIX.REFRESH", "GetCurPS_ID_From_Cmb")))
        Return id
    End Function

    Private Shared Function Contracts() As List(Of String)
        Return Column(VELVATIX.FrmDOGOVOR.FGrid, "N_KONTR")
    End Function

    ' The contract list of the current participant, its filters (FrmMain's Фильтр drop-down), legend and
    ' grid settings.
    <Fact>
    Public Sub ContractListFiltersItsContractsAndShowsLegendAndGridSettings()
        Dim c1 As String = Unique("КТ-"), c2 As String = Unique("КР-"), c3 As String = Unique("ВД-")
        Dim d1 As Integer = NewContract("1", c1, 1)
        NewContract("5", c2, 2)
        NewContract("Z", c3, 2)
        NewContract("6", Unique("ЗМ-"), 2)   ' under Mono a DataGrid left empty by a filter fails the next one
        Query("EXECUTE U_DOGOVOR_INSERT @RESIDENT_ID = 1, @DOG_ID = @p0, @N_KONTR = @p1, @D_KONTR = '20100110'," &
              " @N_DOPSOGL = '1', @D_DOPSOGL = '20100301', @PARTNER_ID = 1, @KVALK = '978', @SUMK = 90000, @RC = 0", d1, c1)
        NewPS(d1, "1", 2)
        Dim list As Form = OpenList("MnuDOGOVOR", "FFrmDOGOVOR")
        Click(main, "MnFiltrDOGOVOR_All")
        Assert.True(Contracts().Contains(c1) AndAlso Contracts().Contains(c2) AndAlso Contracts().Contains(c3))
        Assert.Equal(2, Contracts().Where(Function(n) n = c1).Count())

        Click(main, "MnFiltrDOGOVOR_PoPS")
        Assert.Contains(c1, Contracts())
        Assert.DoesNotContain(c2, Contracts())
        Click(main, "MnFiltrDOGOVOR_BezPS")
        Assert.Contains(c2, Contracts())
        Assert.Contains(c1, Contracts())   ' the contract as signed: the PS holds the supplement
        Click(main, "MnFiltrDOGOVOR_CurPS")
        Assert.Equal({"2"}, Column(VELVATIX.FrmDOGOVOR.FGrid, "DOG_NPP").ToArray())
        Click(main, "MnFiltrDOGOVOR_CurPSplus")
        Assert.Equal({"1", "2"}, Column(VELVATIX.FrmDOGOVOR.FGrid, "DOG_NPP").OrderBy(Function(s) s).ToArray())
        Click(main, "MnFiltrDOGOVOR_Contract_0")
        Assert.Contains(c1, Contracts())
        Assert.DoesNotContain(c2, Contracts())
        Click(main, "MnFiltrDOGOVOR_Contract_1")
        Assert.True(Column(VELVATIX.FrmDOGOVOR.FGrid, "VID_KONTR").All(Function(v) v = "1"))
        Click(main, "MnFiltrDOGOVOR_Credit_0")
        Assert.Contains(c2, Contracts())
        Assert.DoesNotContain(c1, Contracts())
        Click(main, "MnFiltrDOGOVOR_Credit_6")
        Assert.DoesNotContain(c2, Contracts())
        Click(main, "MnFiltrDOGOVOR_Prochie")
        Assert.Contains(c3, Contracts())
        Assert.DoesNotContain(c1, Contracts())
        Click(main, "MnFiltrDOGOVOR_All")
        Assert.Contains(c3, Contracts())

        ' The legend of the grid colours, then the default and the user's column layouts.
        Using answer As New DialogAnswer(DialogResult.OK)
            Click(list, "MnuColorShowLeg")
            Assert.Single(answer.Texts)
        End Using
        Dim userLayout As FieldInfo = App.GetType("VELVATIX.TSGrids", True).GetField("gGridFrmDOGOVOR_Flag_User")
        Click(list, "MnuTunGrid_Default")
        Assert.False(CBool(userLayout.GetValue(Nothing)))
        Click(list, "MnuTunGrid_User")
        Assert.True(CBool(userLayout.GetValue(Nothing)))
        Assert.Contains(c1, Contracts())
    End Sub

    Private Shared Function FillContract(number As String, Optional dKontr As String = "10.01.2010", Optional dEnd As String = "") As Action(Of Form)
        Return Sub(f)
                   Find(Of TextBox)(f, "tbN_KONTR").Text = number
                   Find(Of TextBox)(f, "tbD_KONTR").Text = dKontr
                   Dim k As ComboBox = Find(Of ComboBox)(f, "cmbKVALK")
                   k.SelectedIndex = k.FindStringExact("840")
                   Find(Of TextBox)(f, "tbSUMK").Text = "50000.00"
                   Find(Of TextBox)(f, "tbD_END").Text = dEnd
               End Sub
    End Function

    Private Shared Function ChooseKind(kind As String, Optional supplement As Boolean = False) As Action(Of Form)
        Return Press("btnOK", Sub(f)
                                  If supplement Then
                                      Find(Of RadioButton)(f, "RBtOldDOG").Checked = True
                                  Else
                                      Dim k As ComboBox = Find(Of ComboBox)(f, "cmbKodContract")
                                      k.SelectedIndex = k.FindString(kind & "-")
                                  End If
                              End Sub, close:=False)
    End Function

    ' A new contract and a supplement to it through the kind question and the contract card; a credit
    ' agreement through the credit card; edit and delete from the list.
    <Fact>
    Public Sub NewContractAndSupplementAreAddedEditedAndDeleted()
        OpenList("MnuDOGOVOR", "FFrmDOGOVOR")
        Click(main, "MnFiltrDOGOVOR_All")
        Dim number As String = Unique("Н-")
        Dim card As String = Nothing
        Dim save = Function(fill As Action(Of Form)) Press("btnSave", Sub(f)
                                                                         card = f.GetType().Name
                                                                         fill(f)
                                                                     End Sub)
        Using answer As New DialogAnswer(Dialogs(("FrmDOGOVOR_Q_VID", ChooseKind("2")), ("FrmDOGOVOR_Contract", save(FillContract(number)))))
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Contains("Информация добавлена.", answer.Texts)
        End Using
        Assert.Equal("FrmDOGOVOR_Contract", card)
        Dim dogId As Integer = VELVATIX.FrmDOGOVOR_Contract.DOG_ID_Saved
        Assert.Equal("2", Query("SELECT VID_KONTR FROM DOGOVOR WHERE RESIDENT_ID = 1 AND DOG_ID = @p0", dogId).Rows(0)(0))
        Assert.Contains(number, Contracts())

        ' A supplement to the contract chosen in the list's combo.
        Dim combo As ComboBox = VELVATIX.FrmDOGOVOR.FCombobox
        combo.SelectedIndex = VELVATIX.FrmDOGOVOR.FCombobox_ID.FindStringExact(dogId.ToString)
        Using answer As New DialogAnswer(Dialogs(("FrmDOGOVOR_Q_VID", ChooseKind("2", True)),
                                                 ("FrmDOGOVOR_Contract", save(Sub(f)
                                                                                  Find(Of TextBox)(f, "tbN_DOPSOGL").Text = "ДС-1"
                                                                                  Find(Of TextBox)(f, "tbD_DOPSOGL").Text = "01.02.2010"
                                                                              End Sub))))
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Contains("Информация добавлена.", answer.Texts)
        End Using
        Assert.Equal(2, VELVATIX.FrmDOGOVOR_Contract.DOG_NPP_Saved)
        Assert.Equal(2, Contracts().Count)

        ' Edit the current row (the supplement) and delete it.
        Assert.Equal(2, CInt(Run("VELVATIX.REFRESH", "GetCurDOGOVOR_NPP")))
        Using answer As New DialogAnswer(Dialogs(("FrmDOGOVOR_Contract", save(Sub(f) Find(Of TextBox)(f, "tbSUMK").Text = "65000.00"))))
            VELVATIX.FrmMain.ButtonEditClick()
            Assert.Contains("Информация изменена.", answer.Texts)
        End Using
        Assert.Equal(65000D, CDec(Query("SELECT SUMK FROM DOGOVOR WHERE RESIDENT_ID = 1 AND DOG_ID = @p0 AND DOG_NPP = 2", dogId).Rows(0)(0)))
        Using answer As New DialogAnswer(DialogResult.Yes)
            VELVATIX.FrmMain.ButtonDeleteClick()
        End Using
        Assert.Equal(1, CInt(Query("SELECT COUNT(*) FROM DOGOVOR WHERE RESIDENT_ID = 1 AND DOG_ID = @p0", dogId).Rows(0)(0)))

        ' A credit agreement opens the credit card.
        Dim credit As String = Unique("Кр-")
        combo.SelectedIndex = 0
        Using answer As New DialogAnswer(Dialogs(("FrmDOGOVOR_Q_VID", ChooseKind("5")), ("FrmDOGOVOR_Credit", save(FillContract(credit)))))
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Contains("Информация добавлена.", answer.Texts)
        End Using
        Assert.Equal("FrmDOGOVOR_Credit", card)
        Assert.Equal("5", Query("SELECT VID_KONTR FROM DOGOVOR WHERE RESIDENT_ID = 1 AND N_KONTR = @p0", credit).Rows(0)(0))
    End Sub

    ' The document images opened from the contract list are headed with the contract chosen there.
    <Fact>
    Public Sub DocumentImagesOfAContractAreHeadedWithIt()
        Dim number As String = Unique("Об-")
        NewContract("1", number)
        OpenList("MnuDOGOVOR", "FFrmDOGOVOR")
        Click(main, "MnFiltrDOGOVOR_All")
        VELVATIX.FrmDOGOVOR.FGrid.CurrentRowIndex = Contracts().IndexOf(number)
        Using answer As New DialogAnswer()
            Click(main, "MnuGraficFiles")
            Assert.Empty(answer.Texts)
        End Using
        Assert.Equal(" Договор № " & number & "  от 10.01.2010  с Maschinenbau Müller GmbH", VELVATIX.FrmFiles.FGrid.CaptionText)
        VELVATIX.FrmMain.FFrmFiles.Close()
    End Sub

    ' The card's checks: the number is required and the end of the obligations may not precede the contract.
    <Fact>
    Public Sub ContractCardRefusesAMissingNumberAndDatesOutOfOrder()
        VELVATIX.FrmDOGOVOR_Contract.Priz_ADD_DOG = True
        VELVATIX.FrmDOGOVOR_Contract.Priz_ADD_NPP = True
        VELVATIX.FrmDOGOVOR_Contract.RESIDENT_ID_Saved = 1
        VELVATIX.FrmDOGOVOR_Contract.strVID_DOG = "1"
        Dim number As String = Unique("Д-")
        Using card As New VELVATIX.FrmDOGOVOR_Contract, answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            card.Show()
            FillContract("", "10.01.2010")(card)
            Find(Of Button)(card, "btnSave").PerformClick()
            FillContract(number, "10.01.2010", "09.01.2010")(card)
            Find(Of Button)(card, "btnSave").PerformClick()
            Assert.Equal({"Отсутствует номер контракта.", "Дата завершения исполнения обязательств должна быть не меньше даты контракта."}, answer.Texts.ToArray())
        End Using
        Assert.Equal(0, Query("SELECT * FROM DOGOVOR WHERE N_KONTR = @p0", number).Rows.Count)
    End Sub

    ' A second contract with the same number and date is refused.
    <Fact>
    Public Sub DuplicateContractIsRefused()
        Dim number As String = Unique("Дубль-")
        NewContract("1", number)
        VELVATIX.FrmDOGOVOR_Contract.Priz_ADD_DOG = True
        VELVATIX.FrmDOGOVOR_Contract.Priz_ADD_NPP = True
        VELVATIX.FrmDOGOVOR_Contract.RESIDENT_ID_Saved = 1
        VELVATIX.FrmDOGOVOR_Contract.strVID_DOG = "1"
        Using card As New VELVATIX.FrmDOGOVOR_Contract, answer As New DialogAnswer(DialogResult.OK)
            card.Show()
            FillContract(number)(card)
            Find(Of Button)(card, "btnSave").PerformClick()
            Assert.Equal({"Дублирование информации: такой Договор (дополнительное соглашение) уже есть."}, answer.Texts.ToArray())
        End Using
        Assert.Equal(1, Query("SELECT * FROM DOGOVOR WHERE N_KONTR = @p0", number).Rows.Count)
    End Sub

    ' Deleting a contract is refused while a PS is drawn up under it, or while a payment refers to it.
    <Fact>
    Public Sub ContractDeleteIsRefusedWhileAPsOrAPaymentUsesIt()
        Dim dogPs As Integer = NewContract("1", Unique("ПС-"))
        NewPS(dogPs, "1")
        Dim dogPay As Integer = NewContract("1", Unique("Пл-"))
        VELVATIX.FrmDOGOVOR_Contract.RESIDENT_ID_Saved = 1
        VELVATIX.FrmDOGOVOR_Contract.DOG_NPP_Saved = 1
        VELVATIX.FrmDOGOVOR_Contract.DOG_ID_Saved = dogPs
        Using answer As New DialogAnswer(DialogResult.Yes, DialogResult.OK)
            VELVATIX.FrmDOGOVOR_Contract.DeleteDOGOVOR_Contract()
            Assert.Equal("Невозможно удалить Договор - по нему оформлен Паспорт сделки.", answer.Texts(1))
        End Using
        Dim hasPayments As Boolean = Query("SELECT * FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = 'OPLATA' AND COLUMN_NAME = 'DOG_NPP'").Rows.Count > 0
        If hasPayments Then
            Query("INSERT INTO OPLATA (RESIDENT_ID, OPL_ID, DOG_ID, DOG_NPP) SELECT 1, COALESCE(MAX(OPL_ID), 0) + 1, @p0, 1 FROM OPLATA", dogPay)
            VELVATIX.FrmDOGOVOR_Contract.DOG_ID_Saved = dogPay
            Using answer As New DialogAnswer(DialogResult.Yes, DialogResult.OK)
                VELVATIX.FrmDOGOVOR_Contract.DeleteDOGOVOR_Contract()
                Assert.Equal("Невозможно удалить Договор - по нему есть платежи.", answer.Texts(1))
            End Using
        End If
        Assert.Equal(2, Query("SELECT * FROM DOGOVOR WHERE RESIDENT_ID = 1 AND DOG_ID IN (@p0, @p1)", dogPs, dogPay).Rows.Count)
    End Sub

    ' A credit PS card open for correction, as the PS list opens it; its buttons open the section dialogs.
    Private Shared Function CreditPS() As Integer
        Dim dogId As Integer = NewContract("5", Unique("КД-"), 1)
        Query("EXECUTE U_DOGOVOR_INSERT @RESIDENT_ID = 1, @DOG_ID = @p0, @N_KONTR = 'x', @D_KONTR = '20100110', @N_DOPSOGL = '1'," &
              " @D_DOPSOGL = '20100201', @PARTNER_ID = 1, @KVALK = '978', @SUMK = 100000, @RC = 0", dogId)
        Return NewPS(dogId, "5")
    End Function

    ' Credit tranches of a credit PS, in the currencies of its contract.
    <Fact>
    Public Sub TranchesAreAddedEditedAndDeleted()
        Dim ps As Integer = CreditPS()
        VELVATIX.FrmPS_Credit.RESIDENT_ID_Saved = 1
        VELVATIX.FrmPS_Credit.ID_Saved = ps
        VELVATIX.FrmTRANSH.PRIZ_138 = "0"
        Dim currencies As String() = Nothing
        Using f As New VELVATIX.FrmTRANSH, answer As New DialogAnswer(DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.OK, DialogResult.OK)
            f.Show()
            currencies = Find(Of ComboBox)(f, "cmbVALK").Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray()
            Find(Of TextBox)(f, "tbSUM_TR").Text = "2500.00"
            Dim kodp As ComboBox = Find(Of ComboBox)(f, "cmbKODP")
            kodp.SelectedIndex = -1
            Find(Of Button)(f, "btnAdd").PerformClick()                 ' no repayment term
            kodp.SelectedIndex = 1
            Find(Of ComboBox)(f, "cmbVALK").SelectedIndex = 1
            Find(Of TextBox)(f, "tbD_OZHID").Text = "01.06.2010"
            Find(Of Button)(f, "btnAdd").PerformClick()
            Find(Of TextBox)(f, "tbSUM_TR").Text = "3000.00"
            Find(Of Button)(f, "btnEdit").PerformClick()
            Assert.Equal({"Отсутствует код срока погашения.", "Транш добавлен.", "Транш изменён."}, answer.Texts.ToArray())
            Dim t As DataTable = Query("EXECUTE U_TRANSH_SELECT @RESIDENT_ID = 1, @PS_ID = @p0", ps)
            Assert.Equal(1, t.Rows.Count)
            Assert.Equal(3000D, CDec(t.Rows(0)("SUM_TR")))
            Assert.Equal("978", t.Rows(0)("VALK"))
            Find(Of Button)(f, "btnDel").PerformClick()
            Assert.Equal("Транш удалён.", answer.Texts.Last())
        End Using
        Assert.Equal({"840", "978"}, currencies)
        Assert.Equal(0, Query("EXECUTE U_TRANSH_SELECT @RESIDENT_ID = 1, @PS_ID = @p0", ps).Rows.Count)
    End Sub

    ' Principal-debt changes of a credit PS: an opening debt in a new currency, then the write-off of the
    ' current debt in that currency as U_PS_CALC_SUM_ZADOL computes it; a date after 138-И came in is refused.
    <Fact>
    Public Sub PrincipalDebtChangesAreRecordedAndTheCurrentDebtIsCalculated()
        Dim ps As Integer = CreditPS()
        VELVATIX.FrmPS_Credit.D_PS = New TextBox With {.Text = "15.01.2010"}
        VELVATIX.FrmPS_Credit.D_CLOSE = New TextBox
        VELVATIX.FrmPS_Credit.RESIDENT_ID_Saved = 1
        VELVATIX.FrmPS_Credit.ID_Saved = ps
        VELVATIX.FrmPS_Credit.FGridZadol = New DataGrid
        VELVATIX.FrmZADOLD.RESIDENT_ID_Saved = 1
        VELVATIX.FrmZADOLD.PS_ID_Saved = ps
        VELVATIX.FrmZADOLD.Priz_138I = False
        VELVATIX.FrmZADOLD.Priz_ADD = True
        Using f As New VELVATIX.FrmZADOLD, answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            f.Show()
            Find(Of TextBox)(f, "tbD_IZM").Text = "15.10.2012"
            Find(Of ComboBox)(f, "cmbKOD").SelectedIndex = 0
            Find(Of ComboBox)(f, "cmbVALK").Text = "978"
            Find(Of TextBox)(f, "tbSUMK").Text = "1200.00"
            Find(Of Button)(f, "BtnAdd").PerformClick()
            Assert.StartsWith("Дата изменения задолженности должна быть меньше даты вступления в силу 138-И.", answer.Texts(0))
            Find(Of TextBox)(f, "tbD_IZM").Text = "15.03.2010"
            Find(Of Button)(f, "BtnAdd").PerformClick()
            Assert.Equal("Информация добавлена в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal({"978"}, Column(VELVATIX.FrmPS_Credit.FGridZadol, "VALK").ToArray())

        Using f As New VELVATIX.FrmZADOLD
            f.Show()
            Find(Of ComboBox)(f, "cmbKOD").SelectedIndex = 1
            Find(Of ComboBox)(f, "cmbVALK").Text = "978"
            Dim calc As Button = Find(Of Button)(f, "btnCalc")
            Assert.True(calc.Enabled)
            calc.PerformClick()
            Assert.Equal(1200D, CDec(Find(Of TextBox)(f, "tbSUMK").Text))
        End Using
    End Sub

    ' The sections of the bank control sheet open on a PS without records in the shown main window (the
    ' empty grid takes the focus as each one becomes the active list), and the program goes on.
    <Fact>
    Public Sub EmptyControlSheetListsOpenAndTheProgramGoesOn()
        NewPS(NewContract("1", Unique("Пс-")), "1")
        For Each list As String In {"MenuKREDIT FFrmKREDIT", "MnuISPOLNEN FFrmISPOLNEN", "MnuOBESPECH FFrmOBESPECH"}
            Dim f As Form = OpenList(list.Split(" "c)(0), list.Split(" "c)(1))
            Assert.Same(f, main.ActiveMdiChild)
            Assert.True(main.Enabled And f.Enabled)
        Next
        Assert.Equal(0, VELVATIX.FrmOBESPECH.intFGridRowCount)
    End Sub

    ' Tab in an empty list, handed to the focused grid as the message loop hands it, leaves the program
    ' running.
    <Fact>
    Public Sub TabInAnEmptyListLeavesTheProgramRunning()
        NewPS(NewContract("1", Unique("Пс-")), "1")
        OpenList("MenuKREDIT", "FFrmKREDIT")
        Dim grid As DataGrid = VELVATIX.FrmKREDIT.FGrid
        grid.Focus()
        Dim tab As Message = Message.Create(grid.Handle, &H100, New IntPtr(Keys.Tab), IntPtr.Zero)
        grid.PreProcessControlMessage(tab)
        Assert.Equal(0, VELVATIX.FrmKREDIT.intFGridRowCount)
    End Sub

    ' Credit given as prepayment or deferral, under a contract PS, filled from the pickers over
    ' sections II and III of the bank control sheet (operation 21030 reserves 10 % for 180 days).
    <Fact>
    Public Sub CreditAsPrepaymentIsFilledFromTheControlSheetAndSaved()
        Dim ps As Integer = NewPS(NewContract("1", Unique("Ав-")), "1")
        Query("INSERT INTO OPLATA_VBK (RESIDENT_ID, PS_ID, OPL_VBK_ID, NPP_VBK, D_REFER, DIRECTION, KODOP, VALP, SUMP, VALK, SUMK)" &
              " VALUES (1, @p0, 1, '1', '2010-02-01', '1', '21030', '840', 1500, '840', 1500)", ps)
        Query("INSERT INTO SPR_CONFIRM_VBK (RESIDENT_ID, PS_ID, PD_VBK_ID, NPP_VBK, N_GTD, D_DOC, KODD, VALP, SUMP, VALK, SUMK)" &
              " VALUES (1, @p0, 1, '1', '10130010/010310/0000001', '2010-03-01', '01_3', '840', 700, '840', 700)", ps)
        Query("INSERT INTO KREDIT (RESIDENT_ID, PS_ID, KR_ID, D_CALC, D_BEG, VALK, SUMK) VALUES (1, @p0, 1, '2010-01-20', '2010-01-20', '840', 10)", ps)
        Dim list As Form = OpenList("MenuKREDIT", "FFrmKREDIT")
        Dim section3 As String = Nothing
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Find(Of TextBox)(f, "tbD_CALC").Text = "01.04.2010"
                                                   Find(Of Button)(f, "btnFillR3VBK").PerformClick()
                                                   section3 = CDec(Find(Of TextBox)(f, "tbSUMK").Text).ToString("0") & " " & Find(Of TextBox)(f, "tbD_BEG").Text
                                                   Find(Of Button)(f, "btnFillR2VBK").PerformClick()
                                                   Find(Of Button)(f, "BtnAdd").PerformClick()
                                                   If f.Visible Then f.Close()
                                               End Sub), Press("BtnSelect"), Press("BtnSelect"), DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.StartsWith("Кредит в виде предварительной оплаты или отсрочки платежа добавлен", answer.Texts(3))
        End Using
        Assert.Equal("700 01.03.2010", section3)
        Dim k As DataRow = Query("EXECUTE U_KREDIT_SELECT_BY_ID @RESIDENT_ID = 1, @PS_ID = @p0, @KR_ID = 2", ps).Rows(0)
        Assert.Equal(1500D, CDec(k("SUMK")))
        Assert.Equal(150D, CDec(k("SUMK_RESERV")))
        Assert.Equal(New Date(2010, 7, 30), CDate(k("D_RESERV")))
        Assert.Equal({10D, 1500D}, Column(VELVATIX.FrmKREDIT.FGrid, "SUMK").Select(Function(s) CDec(s)).ToArray())

        Using answer As New DialogAnswer(Press("BtnAdd", Sub(f) Find(Of TextBox)(f, "tbNARUSH").Text = "10"), DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal(10D, CDec(Query("EXECUTE U_KREDIT_SELECT_BY_ID @RESIDENT_ID = 1, @PS_ID = @p0, @KR_ID = 2", ps).Rows(0)("NARUSH")))
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
        End Using
        Assert.Equal({"1"}, Column(VELVATIX.FrmKREDIT.FGrid, "KR_ID").ToArray())
    End Sub

    ' Obligations of a credit PS met by other means; a date after 138-И came in is refused.
    <Fact>
    Public Sub ObligationsMetOtherwiseAreAddedAndDeleted()
        Dim ps As Integer = CreditPS()
        Query("INSERT INTO ISPOLNEN (RESIDENT_ID, PS_ID, IS_ID, D_DOC, KODZ, VALK, SUMK) VALUES (1, @p0, 1, '2010-02-01', '1', '978', 5)", ps)
        OpenList("MnuISPOLNEN", "FFrmISPOLNEN")
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   Find(Of TextBox)(f, "tbD_DOC").Text = "01.11.2012"
                                                   Dim z As ComboBox = Find(Of ComboBox)(f, "cmbKODZ")
                                                   z.SelectedIndex = z.FindStringExact("3")
                                                   Find(Of TextBox)(f, "tbSUMK").Text = "400.00"
                                                   Dim v As ComboBox = Find(Of ComboBox)(f, "cmbVALK")
                                                   v.SelectedIndex = v.FindStringExact("840")
                                                   Find(Of Button)(f, "BtnAdd").PerformClick()
                                                   Find(Of TextBox)(f, "tbD_DOC").Text = "01.11.2011"
                                                   Find(Of Button)(f, "BtnAdd").PerformClick()
                                                   If f.Visible Then f.Close()
                                               End Sub), DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.StartsWith("Дата оформления документа должна быть меньше 01.10.2012", answer.Texts(1))
            Assert.Equal("Информация добавлена в базу данных.", answer.Texts(2))
        End Using
        Assert.Equal({"1", "3"}, Column(VELVATIX.FrmISPOLNEN.FGrid, "KODZ").ToArray())
        Assert.Equal(-400D, CDec(Query("EXECUTE U_PS_CALC_SUM_ZADOL @RESIDENT_ID = 1, @PS_ID = @p0, @VALK = '840', @SUM_ZADOL = 0", ps).Rows(0)(0)))
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
        End Using
        Assert.Equal({"1"}, Column(VELVATIX.FrmISPOLNEN.FGrid, "IS_ID").ToArray())
    End Sub

    ' Security for the obligations of a contract PS; a cross rate of 1 between different currencies is refused.
    <Fact>
    Public Sub SecurityIsAddedEditedAndDeleted()
        Dim ps As Integer = NewPS(NewContract("1", Unique("Об-")), "1")
        ' Under Mono a DataGrid fails on entering or leaving an empty list: the list keeps one row of its own.
        Query("INSERT INTO OBESPECH (RESIDENT_ID, PS_ID, OB_ID, D_PRED, KODOB, VALP, SUMP, VALK, SUMK, KKURS)" &
              " VALUES (1, @p0, 1, '2010-01-20', '1', '840', 10, '840', 10, 1)", ps)
        OpenList("MnuOBESPECH", "FFrmOBESPECH")
        Dim fill As Action(Of Form) = Sub(f)
                                          Find(Of TextBox)(f, "txtD_PRED").Text = "01.02.2010"
                                          Dim k As ComboBox = Find(Of ComboBox)(f, "cmbKODOB")
                                          k.SelectedIndex = k.FindStringExact("3")
                                          Dim p As ComboBox = Find(Of ComboBox)(f, "cmbVALP")
                                          p.SelectedIndex = p.FindStringExact("978")
                                          Find(Of TextBox)(f, "txtSUMP").Text = "900.00"
                                          Find(Of TextBox)(f, "txtSUMK").Text = "1000.00"
                                          Find(Of TextBox)(f, "tbKKURS").Text = "1"
                                      End Sub
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   fill(f)
                                                   Find(Of Button)(f, "cmdAdd").PerformClick()
                                                   Find(Of TextBox)(f, "tbKKURS").Text = "0.9"
                                                   Find(Of Button)(f, "cmdAdd").PerformClick()
                                                   If f.Visible Then f.Close()
                                               End Sub), DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.StartsWith("Некорректное значение Кросс-курса.", answer.Texts(1))
            Assert.Equal("Обеспечение добавлено в базу данных.", answer.Texts(2))
        End Using
        Assert.Equal({"840", "978"}, Column(VELVATIX.FrmOBESPECH.FGrid, "VALP").ToArray())
        Using answer As New DialogAnswer(Press("cmdAdd", Sub(f) Find(Of TextBox)(f, "txtSUMP").Text = "950.00"), DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal(950D, CDec(Query("EXECUTE U_OBESPECH_SELECT @RESIDENT_ID = 1, @PS_ID = @p0", ps).Rows(1)("SUMP")))
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
        End Using
        Assert.Equal({"1"}, Column(VELVATIX.FrmOBESPECH.FGrid, "OB_ID").ToArray())
    End Sub

    ' Each contract report opens from Отчёты and shows in the report window with the filters its form
    ' computed; "main information" lists the participant's contracts from U_DOGOVOR_SELECT_FOR_REPORTS.
    <Fact>
    Public Sub ContractReportsOpenFromTheReportsMenu()
        Dim number As String = Unique("Отч-")
        NewContract("1", number)
        Dim reports = {("MnuRep_DOGOVOR_SALDO", "btnPrint", "DOGOVOR_SALDO.rpt", "Сальдо расчётов по Договорам (контракты)"),
                       ("MnuRep_DOGOVOR_SALDO_2", "btnPrint", "DOGOVOR_SALDO_2.rpt", Nothing),
                       ("MnuRep_DOGOVOR_ZADOL", "btnPrint", "DOGOVOR_ZADOL.rpt", Nothing),
                       ("MnuRep_DOGOVOR_OBOROT_CONTRAKT", "btnPrint", "DOGOVOR_OBOROT_CONTRACT.rpt", "Расчёт оборотов по Договорам (контракты)"),
                       ("MnuRep_DOGOVOR_OBOROT_CREDIT", "btnPrint", "DOGOVOR_OBOROT_CREDIT.rpt", Nothing),
                       ("MnuRep_DOGOVOR_REPORT", "BtnRun", "DOGOVOR_REPORT.rpt", Nothing)}
        For Each r In reports
            Dim contracts As String() = Nothing
            Using answer As New DialogAnswer(Press(r.Item2, Sub(f)
                                                                Dim pos = f.Controls.Find("RadiobtnPol", True)
                                                                If pos.Length > 0 Then CType(pos(0), RadioButton).Checked = True
                                                                Dim dog As ComboBox = Find(Of ComboBox)(f, "cmbDOGOVOR")
                                                                If r.Item1 = "MnuRep_DOGOVOR_REPORT" Then
                                                                    contracts = dog.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray()
                                                                    dog.SelectedIndex = Array.FindIndex(contracts, Function(s) s.Contains(number))
                                                                End If
                                                            End Sub))
                Click(main, r.Item1)
                Assert.Single(answer.Texts)
            End Using
            Dim window As Form = Application.OpenForms.Cast(Of Form)().Last(Function(f) TypeOf f Is VELVATIX.FrmReportViewer)
            Try
                Dim shown As String = VELVATIX.FrmReportViewer.Viewer.Text
                Assert.StartsWith("Report: " & r.Item3, shown)
                If r.Item4 IsNot Nothing Then Assert.Equal(r.Item4, window.Text)
                If r.Item1 = "MnuRep_DOGOVOR_SALDO" Then Assert.Contains("{U_DOGOVOR_LIST_SALDO;1.SUM_SALDO} > 0.00", shown)
                If r.Item1 = "MnuRep_DOGOVOR_REPORT" Then
                    Assert.Contains(contracts, Function(s) s.StartsWith("Договор № " & number & "  от 10.01.2010"))
                    Assert.Contains("@DOG_ID", shown)
                End If
            Finally
                window.Close()
            End Try
        Next
    End Sub

    ' The global contract search positions the main window on the participant and opens the list on the
    ' contract found.
    <Fact>
    Public Sub GlobalSearchOpensTheListOnTheContractFound()
        Dim number As String = Unique("Поиск-")
        Dim dogId As Integer = NewContract("3", number)
        VELVATIX.FrmDOGOVOR.Load_Cmb(0)   ' a list an earlier test left open reloads, as the card's save reloads it
        Dim found As Integer = 0
        Using answer As New DialogAnswer(Press("btnFind", Sub(f) Find(Of TextBox)(f, "tbN_KONTR").Text = number & "X"),
                                         DialogResult.OK,
                                         Later(Sub(f)
                                                   Find(Of TextBox)(f, "tbN_KONTR").Text = number
                                                   Find(Of Button)(f, "btnFind").PerformClick()
                                                   found = CInt(Run("VELVATIX.REFRESH", "GetCurDOGOVOR_ID"))
                                                   f.Close()
                                               End Sub))
            Click(main, "MnuSSDOGOVOR")
            Click(main, "MnuSSDOGOVOR")
            Assert.Equal("Договор не найден. Проверьте контекст поиска.", answer.Texts(1))
        End Using
        Assert.Equal(dogId, found)
        Assert.Equal(0, VELVATIX.FrmDOGOVOR.intStateFrm)
        Assert.Same(main, VELVATIX.FrmMain.FFrmDOGOVOR.MdiParent)
    End Sub
End Class
