Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection

''' <summary>
''' VELVATIX's participant requisites: the lists of authorised banks, authorised persons, accounts,
''' foreign partners and their banks, each opened from FrmMain's Реквизиты menu as an MDI child, and their
''' editors opened by FrmMain's Add/Edit/Delete buttons on the active list, against db/51_requisites.sql.
''' The user is USER1 of db/00_base.sql, started as VK.AppMain starts the program. The tests begin behind the
''' licence check: FrmMain loads and its check refuses the test participants (their keys are placeholders); then
''' participant 1 is put into FrmMain's participant combos the way Load_CmbResidents does after a passed check.
''' </summary>
Public Class VelvatixRequisitesTests
    ''' <summary>
    ''' Shared so that the login and FrmMain outlive each test instance: xUnit builds a new instance
    ''' of the class for every test, but only the first one finds main empty and logs on. Every
    ''' later test reuses this FrmMain, the lists it has open and the globals it left.
    ''' </summary>
    Private Shared main As VELVATIX.FrmMain

    ''' <summary>
    ''' Runs before every test. The first run logs on with a SET file of its own and shows FrmMain.
    ''' Every run then sets the role back to USER and puts participant 1 into FrmMain's combos, so a
    ''' test that changed either does not carry it into the next.
    ''' </summary>
    Public Sub New()
        If main Is Nothing Then
            ' A GUID in format N is 32 hex digits without hyphens, so each run gets a new SET file
            ' in the temp folder and starts with no grid settings saved by an earlier run.
            Logon("USER1", "user1", Path.Combine(Path.GetTempPath(), "velvatix_req_" & Guid.NewGuid().ToString("N") & ".SET"))
            ' FrmMain loads as the program shows it: its licence check refuses both participants (each refusal a
            ' message box, answered here) and it stays without a participant.
            main = ShowMain()
        End If
        SetGlobal("gUserRole", "USER")
        ChooseParticipant()
    End Sub

    ''' <summary>
    ''' Reads one field of the structure kept in the global gLastAddedID, where a saved editor
    ''' leaves the ID of what it added; the tests compare it with the list's current-row ID. The
    ''' structure is reached by reflection, so field is a name such as BANK_ID.
    ''' </summary>
    Private Shared Function LastAdded(field As String) As Integer
        Dim last As Object = GetGlobal("gLastAddedID")
        Return CInt(last.GetType().GetField(field).GetValue(last))
    End Function

    ' A Shared field of a list form (FGrid, intFGridRowCount ...); some list classes are not public.
    Private Shared Function ListField(form As String, name As String) As Object
        ' With True as the second argument, a class that is not found raises an exception rather
        ' than giving Nothing. GetValue gets Nothing as its target because the field is Shared,
        ' and reflection reaches it even where the class is not public.
        Return App.GetType("VELVATIX." & form, True).GetField(name).GetValue(Nothing)
    End Function

    Private Shared Function Grid(form As String) As DataGrid
        Return CType(ListField(form, "FGrid"), DataGrid)
    End Function

    ' A list opened from FrmMain's Реквизиты menu; the click runs FrmMain's RunFrmX.
    Private Shared Function OpenList(menuName As String, field As String) As Form
        ' PerformClick runs the menu item's Click handler at once. DoEvents then lets the messages
        ' queued by opening the MDI child be handled before its fields are read.
        Menu(main, menuName).PerformClick()
        Application.DoEvents()
        ' The list is read from FrmMain's own field for it. Public and non-public instance fields
        ' are both searched, so the same call works whichever way the field is declared.
        Dim list As Form = CType(main.GetType().GetField(field, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main), Form)
        ' Confirms that the menu opened the list as an MDI child of this FrmMain, not as a window
        ' of its own.
        Assert.Same(main, list.MdiParent)
        ' The list has loaded (state 0, a shown list) although FrmMain itself is not shown.
        Assert.Equal(0, CInt(ListField(CStr(list.Tag), "intStateFrm")))
        ' The list is the active one, as its Activated makes it (not raised without a window manager under Xvfb).
        SetGlobal("strLastMDIForm", CStr(list.Tag))
        ' The returned form's Tag holds its class name, such as FrmBanks or FrmScheta, which is
        ' what ListField, Grid and strLastMDIForm are given.
        Return list
    End Function

    ' Fills an editor, presses its save button, then closes it.
    Private Shared Function Save(fill As Action(Of Form)) As Action(Of Form)
        ' The returned action is the answer for the editor's dialog. It runs while the editor is
        ' shown modally, and Close ends that ShowDialog so that FrmMain's button handler can
        ' return. Any message the save raises comes as a later dialog, so callers give it a
        ' further answer.
        Return Later(Sub(f)
                         fill(f)
                         Find(Of Button)(f, "BtnAdd").PerformClick()
                         f.Close()
                     End Sub)
    End Function

    ''' <summary>
    ''' The grid's DataSource is a DataSet and its DataMember names the table, so the values come
    ''' from the bound DataTable rather than from the painted cells. Each value is turned into text,
    ''' and a DBNull gives an empty string. SelectRow and the find test use a position in this list
    ''' as the grid's row index.
    ''' </summary>
    Private Shared Function Column(grid As DataGrid, name As String) As List(Of String)
        Dim t As DataTable = CType(grid.DataSource, DataSet).Tables(grid.DataMember)
        Return t.Rows.Cast(Of DataRow)().Select(Function(r) r(name).ToString()).ToList()
    End Function

    <Fact>
    Public Sub AuthorisedBankIsAddedEditedAndDeletedFromItsList()
        ' The bank seeded by the database script is in the list before anything is added.
        Dim list As Form = OpenList("MnuBanks", "FFrmBanks")
        Assert.Contains("1481/0000", Column(Grid("FrmBanks"), "REGNB"))

        ' Two answers, in order: the filled editor, then the message its save raises.
        ' answer.Texts(1) is that message's text.
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  Find(Of TextBox)(f, "TxtName").Text = "Акционерное общество ""Тестовый банк"""
                                                  Find(Of TextBox)(f, "txtNAME_F").Text = "АО ""Тестовый банк"""
                                                  Find(Of TextBox)(f, "TxtRegNum").Text = "3255/0009"
                                                  Find(Of TextBox)(f, "TxtOKPO").Text = "12345678"
                                              End Sub), DialogResult.OK)
            ' ButtonAddClick is Shared and acts on the active list, which is the one OpenList has
            ' just named in strLastMDIForm.
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal("Уполномоченный Банк добавлен в базу данных.", answer.Texts(1))
        End Using
        Dim id As Integer = LastAdded("BANK_ID")
        ' The list's current row is the bank just added, so the ID from gLastAddedID and the
        ' current-row ID agree.
        Assert.Equal(id, CInt(Run("VELVATIX.REFRESH", "GetCurBANK_ID")))
        Assert.Contains("3255/0009", Column(Grid("FrmBanks"), "REGNB"))

        ' Edit reads the current row back and saves the change.
        Dim shown As String = Nothing
        ' The callback records what the editor shows when it opens, then changes a different
        ' field. The recorded value is checked only after the editor has closed.
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  shown = Find(Of TextBox)(f, "TxtRegNum").Text
                                                  Find(Of TextBox)(f, "TxtBIK").Text = "044525999"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal("3255/0009", shown)
        ' Checked in the database through the stored procedure rather than in the grid, so the
        ' change was saved and not only shown.
        Assert.Equal("044525999", Query("EXECUTE U_BANKS_SELECT_BY_ID @BANK_ID = @p0", id).Rows(0)("BIK"))

        ' Delete raises two dialogs, both answered OK. The first lets the deletion go ahead, and
        ' the second is the result message read from Texts(1).
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.DoesNotContain("3255/0009", Column(Grid("FrmBanks"), "REGNB"))
        ' No row is left for the ID, so the bank is gone from the table and not only from the
        ' list.
        Assert.Equal(0, Query("EXECUTE U_BANKS_SELECT_BY_ID @BANK_ID = @p0", id).Rows.Count)
    End Sub

    <Fact>
    Public Sub EditOfABankDeletedMeanwhileSaysSoAndCloses()
        OpenList("MnuBanks", "FFrmBanks")
        ' The bank is put straight into the table and the list is reloaded so that it shows it.
        ' The row is then deleted behind the list's back, the way another user's deletion would
        ' leave it: the grid still holds a row the database no longer has.
        Sql("INSERT INTO BANKS (BANK_ID, REGNB, NAMEB) VALUES (900, '9000/0000', 'Банк, удалённый другим пользователем')")
        Run("VELVATIX.FrmBanks", "Load_Grid", 1)
        SelectRow("FrmBanks", "REGNB", "9000/0000")
        Sql("DELETE FROM BANKS WHERE BANK_ID = 900")
        ' Only one answer is given, because no editor is expected, only the message saying that
        ' the bank is gone.
        Using answer As New DialogAnswer(DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
            Application.DoEvents()
            Assert.Contains("Уполномоченный Банк не найден. Обновите список Уполномоченных Банков.", answer.Texts)
        End Using
        ' No bank editor is left open after the message.
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is VELVATIX.FrmBankD)
    End Sub

    ' Makes the row whose column holds the value the current one, as a click on it does.
    Private Shared Sub SelectRow(form As String, columnName As String, value As Object)
        ' The value is compared as text, so a numeric ID such as PARTNER_ID 2 matches the string
        ' taken from the table. A value that is not in the column fails the test instead of
        ' selecting nothing.
        Dim g As DataGrid = Grid(form)
        Dim i As Integer = Column(g, columnName).IndexOf(value.ToString())
        Assert.True(i >= 0)
        g.CurrentRowIndex = i
    End Sub

    Private Shared Function ColumnNumber(form As String, columnName As String) As Integer
        ' A DataGridCell needs a column index. TSGrids.GetColNumberByName finds it from the list's
        ' table style FTS and its column count FTSColumnsCount.
        Return CInt(Run("VELVATIX.TSGrids", "GetColNumberByName", ListField(form, "FTS"), ListField(form, "FTSColumnsCount"), columnName))
    End Function

    ''' <summary>
    ''' XQueryTree of Xlib: for window w it returns the root, the parent and an Xlib-allocated array
    ''' of child windows with their count, in stacking order with the lowest first.
    ''' </summary>
    Private Declare Function XQueryTree Lib "libX11" (display As IntPtr, w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer

    ' An X window's parent and its children, bottom first, as the X server stacks them (Mono's MDI children are
    ' X windows of their MdiClient's window, each in a frame window of its own).
    Private Shared Function XChildren(w As IntPtr, Optional ByRef parent As IntPtr = Nothing) As IntPtr()
        ' The query goes over Mono's own X display connection, read from the non-public static
        ' DisplayHandle of its X11 driver, so it sees the windows that Windows Forms created.
        Dim display As Object = Type.GetType("System.Windows.Forms.XplatUIX11, System.Windows.Forms").GetField("DisplayHandle", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim root, children As IntPtr, count As Integer
        XQueryTree(CType(display, IntPtr), w, root, parent, children, count)
        ' With no children the count is 0, so the upper bound -1 gives an empty array and nothing
        ' is copied from a pointer that may be null.
        Dim stacked(count - 1) As IntPtr
        ' Copies count window handles out of the unmanaged array into the managed one.
        If count > 0 Then Runtime.InteropServices.Marshal.Copy(children, stacked, 0, count)
        Return stacked
    End Function

    <Fact>
    Public Sub AuthorisedPersonIsAddedEditedAndDeletedFromItsList()
        OpenList("MnuUpolnom", "FFrmUpolnom")
        ' Participant 1's seeded authorised person is listed before the test adds its own.
        Assert.Contains("Петров Пётр Петрович", Column(Grid("FrmUpolnomR"), "FIO"))

        Using answer As New DialogAnswer(Save(Sub(f)
                                                  Find(Of TextBox)(f, "TxtFIO").Text = "Кузнецов Олег Викторович"
                                                  Find(Of TextBox)(f, "TxtDOL").Text = "Финансовый директор"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal("Уполномоченное лицо Участника ВЭД добавлено в базу данных.", answer.Texts(1))
        End Using
        ' The new person's ID is taken from the list's current row, which the add has moved to the
        ' new person.
        Dim id As Integer = CInt(Run("VELVATIX.REFRESH", "GetCurUPOLNOMR_ID"))
        ' RESIDENT_ID 1 is the participant the constructor chose, so the person is looked up among
        ' that participant's authorised persons.
        Assert.Equal("Кузнецов Олег Викторович", Query("EXECUTE U_UPOLNOMR_SELECT_BY_ID @RESIDENT_ID = 1, @UPOLNOMR_ID = @p0", id).Rows(0)("FIO"))

        Dim shown As String = Nothing
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  shown = Find(Of TextBox)(f, "TxtFIO").Text
                                                  Find(Of TextBox)(f, "TxtPRIM").Text = "Доверенность № 7"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal("Кузнецов Олег Викторович", shown)
        Assert.Equal("Доверенность № 7", Query("EXECUTE U_UPOLNOMR_SELECT_BY_ID @RESIDENT_ID = 1, @UPOLNOMR_ID = @p0", id).Rows(0)("PRIM"))

        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
            Assert.Equal("Уполномоченное лицо Участника ВЭД удалено.", answer.Texts(1))
        End Using
        Assert.DoesNotContain("Кузнецов Олег Викторович", Column(Grid("FrmUpolnomR"), "FIO"))
    End Sub

    ' Rouble accounts added in turn in the account card of a RUB certificate (bank and currency 643 locked, as
    ' FrmSPR_RUBD opens it) with "clear the fields after adding" on: the locked currency stays, each is added.
    <Fact>
    Public Sub RoubleAccountsAreAddedInTurnWithTheFieldsCleared()
        ' The accounts list is opened first. The card itself is built directly below rather than
        ' through FrmMain's Add button.
        OpenList("MnuAccounts", "FFrmScheta")
        ' As ValueType, so that the boxed structure itself is set, not a copy of it.
        Dim last As ValueType = CType(GetGlobal("gLastAddedID"), ValueType)
        last.GetType().GetField("BANK_ID").SetValue(last, 1)
        SetGlobal("gLastAddedID", last)
        ' These are Shared fields of FrmSchetaD: add mode, participant 1, the currency locked by
        ' the certificate form, and clearing the fields after each add. Because they are Shared
        ' they stay set for later cards, so the Finally sets two of them back.
        VELVATIX.FrmSchetaD.Priz_ADD = True
        VELVATIX.FrmSchetaD.RESIDENT_ID_Saved = 1
        VELVATIX.FrmSchetaD.Priz_ADD_from_Forms = 643
        VELVATIX.FrmSchetaD.Priz_Clear_Fields = True
        Dim numbers As String() = {"40702810900000000031", "40702810900000000032"}
        Try
            ' Three answers: the callback drives the card, and each of the two saves raises a
            ' message answered OK. Skip(1) drops the card's own entry from Texts, which leaves the
            ' two messages.
            Using card As New VELVATIX.FrmSchetaD, answer As New DialogAnswer(Later(Sub(f)
                                                                                         ' The card stays open between saves. Each pass types
                                                                                         ' the next number and saves, and relies on the
                                                                                         ' clearing to empty the number field while the
                                                                                         ' locked currency stays set.
                                                                                         For Each n As String In numbers
                                                                                             Find(Of TextBox)(f, "TxtNumberSchet").Text = n
                                                                                             Find(Of Button)(f, "BtnAdd").PerformClick()
                                                                                         Next
                                                                                         f.Close()
                                                                                     End Sub), DialogResult.OK, DialogResult.OK)
                ' ShowDialog blocks until the callback closes the card.
                card.ShowDialog()
                Assert.Equal({"Счёт добавлен в базу данных.", "Счёт добавлен в базу данных."}, answer.Texts.Skip(1).ToArray())
            End Using
            For Each n As String In numbers
                ' Each account is stored with currency 643, so the clearing after the first add
                ' did not drop the locked currency.
                Assert.Equal("643", Query("SELECT KODV FROM SCHET WHERE RESIDENT_ID = 1 AND N_SCHET = @p0", n).Rows(0)("KODV"))
            Next
        Finally
            VELVATIX.FrmSchetaD.Priz_Clear_Fields = False
            VELVATIX.FrmSchetaD.Priz_ADD_from_Forms = 0
            ' The Finally removes both accounts even when an assertion fails, so later tests see
            ' only the seeded accounts and the two flags are back at False and 0.
            Query("DELETE FROM SCHET WHERE RESIDENT_ID = 1 AND N_SCHET IN (@p0, @p1)", numbers(0), numbers(1))
        End Try
    End Sub

    <Fact>
    Public Sub AccountIsAddedEditedAndDeletedFromItsList()
        OpenList("MnuAccounts", "FFrmScheta")
        Assert.Contains("40702840400000000001", Column(Grid("FrmScheta"), "N_SCHET"))

        Using answer As New DialogAnswer(Save(Sub(f)
                                                  Dim banks As ComboBox = Find(Of ComboBox)(f, "cmbBanks")
                                                  ' FindStringExact returns -1 when no item has
                                                  ' exactly that text, and SelectedIndex -1 leaves the
                                                  ' combo with no choice. A name missing from the seed
                                                  ' data therefore ends in a refusal message rather
                                                  ' than a wrong bank.
                                                  banks.SelectedIndex = banks.FindStringExact("Банк ВТБ (публичное акционерное общество)")
                                                  Find(Of TextBox)(f, "TxtNumberSchet").Text = "40702978900000000009"
                                                  ' The date is typed day first, with dots between the
                                                  ' parts. The D_OPEN check below shows how it is
                                                  ' read.
                                                  Find(Of TextBox)(f, "tbD_OPEN").Text = "01.02.2020"
                                                  Dim valw As ComboBox = Find(Of ComboBox)(f, "CmbKodValw")
                                                  valw.SelectedIndex = valw.FindStringExact("978")
                                                  Dim kind As ComboBox = Find(Of ComboBox)(f, "cmbTypeSchet")
                                                  kind.SelectedIndex = kind.FindStringExact("Транзитный валютный счёт")
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal("Счёт добавлен в базу данных.", answer.Texts(1))
        End Using
        ' All three combos were set by their text, and the stored row shows the IDs and codes
        ' behind them. The bank chosen by name is BANK_ID 2 in the seed data.
        Dim id As Integer = LastAdded("SCHET_ID")
        Assert.Equal(id, CInt(Run("VELVATIX.REFRESH", "GetCurSCHET_ID")))
        Dim row As DataRow = Query("EXECUTE U_SCHET_SELECT_BY_ID @RESIDENT_ID = 1, @SCHET_ID = @p0", id).Rows(0)
        Assert.Equal(2, CInt(row("BANK_ID")))
        Assert.Equal("978", row("KODV"))
        Assert.Equal("Транзитный валютный счёт", row("NAME_TYPE"))
        Assert.Equal(New Date(2020, 2, 1), CDate(row("D_OPEN")))

        Dim shown As String = Nothing
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  ' Both read-back values are joined with a | so that
                                                  ' one assertion covers the bank combo and the
                                                  ' currency name shown for the chosen code.
                                                  shown = Find(Of ComboBox)(f, "cmbBanks").Text & "|" & Find(Of TextBox)(f, "TxtNameValw").Text
                                                  Find(Of TextBox)(f, "TxtPRIM").Text = "Для расчётов по контракту"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal("Банк ВТБ (публичное акционерное общество)|Евро", shown)
        Assert.Equal("Для расчётов по контракту", Query("EXECUTE U_SCHET_SELECT_BY_ID @RESIDENT_ID = 1, @SCHET_ID = @p0", id).Rows(0)("PRIM"))

        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.DoesNotContain("40702978900000000009", Column(Grid("FrmScheta"), "N_SCHET"))
    End Sub

    <Fact>
    Public Sub ForeignPartnerIsAddedEditedAndDeletedFromItsList()
        OpenList("MnuIN_PART", "FFrmIn_Partner")
        ' A seeded partner is listed before the add.
        Assert.Contains("Maschinenbau Müller GmbH", Column(Grid("FrmIn_Partner"), "NAMEP"))

        Using answer As New DialogAnswer(Save(Sub(f)
                                                  Find(Of TextBox)(f, "TxtName").Text = "Pacific Timber Inc."
                                                  Dim country As ComboBox = Find(Of ComboBox)(f, "CmbCountry")
                                                  ' The country is chosen by its code, and the grid's
                                                  ' NAMES column then shows that country's name for
                                                  ' the new row.
                                                  country.SelectedIndex = country.FindStringExact("840")
                                                  Find(Of TextBox)(f, "tbAdres").Text = "1200 Harbor Blvd, Seattle"
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal("Иностранный контрагент добавлен в базу данных.", answer.Texts(1))
        End Using
        Dim id As Integer = LastAdded("PARTNER_ID")
        Assert.Equal(id, CInt(Run("VELVATIX.REFRESH", "GetCurPARTNER_ID")))
        ' The grid's current row is the new partner, so its NAMES cell is read at CurrentRowIndex.
        Assert.Equal("СОЕДИНЕННЫЕ ШТАТЫ", Column(Grid("FrmIn_Partner"), "NAMES")(Grid("FrmIn_Partner").CurrentRowIndex))

        Dim shown As String = Nothing
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  shown = Find(Of ComboBox)(f, "CmbNameCountry").Text
                                                  ' Ticking this box is what makes the saved TYPE
                                                  ' become F, as checked below.
                                                  Find(Of CheckBox)(f, "ChkFIZFACE_FLAG").Checked = True
                                              End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal("СОЕДИНЕННЫЕ ШТАТЫ", shown)
        Assert.Equal("F", Query("EXECUTE U_IN_PART_SELECT_BY_ID @PARTNER_ID = @p0", id).Rows(0)("TYPE"))

        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.DoesNotContain("Pacific Timber Inc.", Column(Grid("FrmIn_Partner"), "NAMEP"))
    End Sub

    <Fact>
    Public Sub PartnerBankIsAddedWithTheBikPickerEditedAndDeleted()
        OpenList("MnuIN_PART_BANKS", "FFrmIn_Part_Banks")
        ' The partner combo is a Shared field of the partner-banks list. The partner chosen there
        ' decides which partner's banks the grid shows, and the new bank is looked up below under
        ' that partner's ID.
        Dim partners As ComboBox = CType(ListField("FrmIn_Part_Banks", "FCmbIN_PART"), ComboBox)
        partners.SelectedIndex = partners.FindStringExact("Maschinenbau Müller GmbH")
        Assert.Equal(1, CInt(Run("VELVATIX.REFRESH", "GetCurPARTNER_ID_From_Cmb")))
        ' Only that partner's seeded bank is listed.
        Assert.Equal({"DEUTSCHE BANK AG"}, Column(Grid("FrmIn_Part_Banks"), "NAMEB").ToArray())

        ' The bank's BIK and name come from the BIK list (FrmFindBIK_SWIFT), as the "..." button next to BIK opens it.
        Dim pick As Action(Of Form) = Sub(picker)
                                          Dim g As DataGrid = Find(Of DataGrid)(picker, "GridBIKandSWIFT")
                                          ' The grid row whose KOD column holds the wanted BIK
                                          ' becomes the current one before btnSelect takes it.
                                          g.CurrentRowIndex = Column(g, "KOD").IndexOf("044525593")
                                          Find(Of Button)(picker, "btnSelect").PerformClick()
                                          Find(Of Button)(picker, "btnCancel").PerformClick()
                                      End Sub
        Dim picked As String = Nothing
        Using answer As New DialogAnswer(Save(Sub(f)
                                                  ' PerformClick returns only after the picker has
                                                  ' been answered and closed, so the editor fields
                                                  ' read next already hold the picked BIK and name.
                                                  Find(Of Button)(f, "btnFindBIK").PerformClick()
                                                  picked = Find(Of TextBox)(f, "tbBIK").Text & "|" & Find(Of TextBox)(f, "tbNAMEB").Text
                                                  Dim kods As ComboBox = Find(Of ComboBox)(f, "cmbKODS")
                                                  kods.SelectedIndex = kods.FindStringExact("643")
                                              End Sub), pick, DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Assert.Equal("Банк Иностранного контрагента добавлен в базу данных.", answer.Texts(2))
        End Using
        Assert.Equal("044525593|АКЦИОНЕРНОЕ ОБЩЕСТВО ""АЛЬФА-БАНК""", picked)
        Dim id As Integer = LastAdded("IN_PART_BANK_ID")
        Assert.Equal(id, CInt(Run("VELVATIX.REFRESH", "GetCurIN_PART_BANK_ID")))
        Assert.Equal("044525593", Query("EXECUTE U_IN_PART_BANKS_SELECT_BY_ID @PARTNER_ID = 1, @IN_PART_BANK_ID = @p0", id).Rows(0)("BIK"))

        ' The edit changes only the bank name, which is then read back from the grid.
        Using answer As New DialogAnswer(Save(Sub(f) Find(Of TextBox)(f, "tbNAMEB").Text = "АО ""АЛЬФА-БАНК"""), DialogResult.OK)
            VELVATIX.FrmMain.ButtonEditClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.Contains("АО ""АЛЬФА-БАНК""", Column(Grid("FrmIn_Part_Banks"), "NAMEB"))

        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            VELVATIX.FrmMain.ButtonDeleteClick()
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        ' After the delete the partner again has only its seeded bank.
        Assert.Equal({"DEUTSCHE BANK AG"}, Column(Grid("FrmIn_Part_Banks"), "NAMEB").ToArray())
    End Sub

    <Fact>
    Public Sub CellOfABankIsCopiedAndPastedThroughTheClipboard()
        Dim list As Form = OpenList("MnuBanks", "FFrmBanks")
        Dim g As DataGrid = Grid("FrmBanks")
        ' The OKPO column's index, so that the same column is used on both rows.
        Dim col As Integer = ColumnNumber("FrmBanks", "OKPOB")
        SelectRow("FrmBanks", "REGNB", "1000/0000")
        g.CurrentCell = New DataGridCell(g.CurrentRowIndex, col)
        ' Copy puts the text of the current cell on the clipboard.
        Menu(list, "MnuCopy").PerformClick()
        Assert.Equal("00032520", Clipboard.GetDataObject().GetData(DataFormats.Text).ToString())

        SelectRow("FrmBanks", "REGNB", "1481/0000")
        g.CurrentCell = New DataGridCell(g.CurrentRowIndex, col)
        ' Paste writes the copied text into the current cell of another bank.
        Menu(list, "MnuPaste").PerformClick()
        Assert.Equal("00032520", g(g.CurrentRowIndex, col).ToString())
        ' The list shows the bank again as the database holds it once it is read anew.
        Run("VELVATIX.FrmBanks", "Load_Grid", 1)
        ' The stored value differs from the pasted one, so the paste changed only what the grid
        ' showed.
        Assert.Equal("00032537", g(g.CurrentRowIndex, col).ToString())
    End Sub

    ' A list closed and opened again comes up in front of the other lists.
    <Fact>
    Public Sub ListOpenedAgainIsInFront()
        ' Two lists are open. The banks list is then closed and opened again from the menu.
        Dim accounts As Form = OpenList("MnuAccounts", "FFrmScheta")
        Dim banks As Form = OpenList("MnuBanks", "FFrmBanks")
        banks.Close()
        OpenList("MnuBanks", "FFrmBanks")
        ' XChildren is called here only for its parent output: each list's window sits in a frame
        ' window, and it is these frames that the MdiClient window stacks.
        Dim accountsFrame, banksFrame As IntPtr
        XChildren(accounts.Handle, accountsFrame)
        XChildren(banks.Handle, banksFrame)
        ' The MdiClient's children come bottom first, so a larger index means nearer the front and
        ' the banks frame must come after the accounts frame.
        Dim stacked As IntPtr() = XChildren(main.Controls.OfType(Of MdiClient)().First().Handle)
        Assert.True(Array.IndexOf(stacked, banksFrame) > Array.IndexOf(stacked, accountsFrame))
    End Sub

    ' With nothing on the clipboard the context menu of a cell opens in both lists (its Popup raised as a
    ' right-click raises it), Copy offered and Paste not.
    <Fact>
    Public Sub CellMenuOpensWithAnEmptyClipboard()
        ' Clear leaves no data on the clipboard, so Paste has nothing to offer.
        Clipboard.Clear()
        ' Each entry gives the menu item, FrmMain's field for the list, the column of the cell,
        ' and the list's property that holds the cell's context menu.
        For Each l As String() In {({"MnuBanks", "FFrmBanks", "REGNB", "CntMnuResident"}), ({"MnuAccounts", "FFrmScheta", "N_SCHET", "CntMnuSchet"})}
            Dim list As Form = OpenList(l(0), l(1))
            Dim g As DataGrid = Grid(CStr(list.Tag))
            ' The cell in row 0 of the seeded list, in the named column, becomes the current cell
            ' the menu acts on.
            g.CurrentCell = New DataGridCell(0, ColumnNumber(CStr(list.Tag), l(2)))
            ' The context menu is reached through a non-public instance property of the list.
            Dim cellMenu As ContextMenu = CType(list.GetType().GetProperty(l(3), BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(list), ContextMenu)
            ' OnPopup is protected, so it is invoked by reflection. It raises the Popup event, in
            ' which the list sets which items are enabled.
            GetType(ContextMenu).GetMethod("OnPopup", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cellMenu, {EventArgs.Empty})
            Assert.True(Menu(list, "MnuCopy").Enabled)
            Assert.False(Menu(list, "MnuPaste").Enabled)
        Next
    End Sub

    <Fact>
    Public Sub ListReportsOfAccountsAndPartnersShowInTheReportWindow()
        ' (The list of banks: ReportsTests.ListOfBanksMenuShowsTheBanksReport.)
        For Each r In {({"MnuRep_ListSchet", "Список Счетов Участников ВЭД", "Report: SCHET_REPORT.rpt"}),
                       ({"MnuRep_ListIn_Partner", "Список Иностранных Контрагентов", "Report: IN_PARTNER_REPORT.rpt"})}
            Menu(main, r(0)).PerformClick()
            ' The report window is found among the open forms by type and caption. Last takes the
            ' most recently opened one with that caption.
            Dim window As Form = Application.OpenForms.Cast(Of Form)().Last(Function(f) TypeOf f Is VELVATIX.FrmReportViewer AndAlso f.Text = r(1))
            Try
                ' The viewer control's Text is checked: it begins with the report file, names the
                ' VK database and the SQL login, and for the accounts report also names the user.
                Dim shown As String = Find(Of Control)(window, "CrystalReportViewer3").Text
                Assert.StartsWith(r(2), shown)
                Assert.Matches("Database: VK on .* as USERSQL2", shown)
                If r(0) = "MnuRep_ListSchet" Then Assert.Contains("USER1", shown)
            Finally
                ' Finally closes the window even when an assertion fails, so it is not left open
                ' for later tests.
                window.Close()
            End Try
        Next
    End Sub

    <Fact>
    Public Sub FindInColumnMovesTheActiveListToTheMatchingRow()
        OpenList("MnuBanks", "FFrmBanks")
        Dim g As DataGrid = Grid("FrmBanks")
        SelectRow("FrmBanks", "REGNB", "1000/0000")
        ' The current cell is in the REGNB column, which makes it the column searched, and the
        ' find dialog shows that column's header.
        g.CurrentCell = New DataGridCell(g.CurrentRowIndex, ColumnNumber("FrmBanks", "REGNB"))
        Dim header As String = Nothing
        ' The first search finds a matching number and moves the list there. The second finds
        ' nothing and raises the only message, Texts(1). The cursor stays on the first match,
        ' which the last assertion checks.
        Using answer As New DialogAnswer(Later(Sub(f)
                                                   header = Find(Of Label)(f, "LblHeaderCol").Text
                                                   Find(Of TextBox)(f, "tbFindText").Text = "1481"
                                                   Find(Of Button)(f, "btnFindDown").PerformClick()
                                                   Find(Of TextBox)(f, "tbFindText").Text = "9999"
                                                   Find(Of Button)(f, "btnFindDown").PerformClick()
                                                   f.Close()
                                               End Sub), DialogResult.OK)
            VELVATIX.FrmMain.ButtonFindClick()
            Assert.Equal("Информация не найдена." & vbCrLf & "Проверьте контекст поиска.", answer.Texts(1))
        End Using
        Assert.StartsWith("Регистрационный номер", header)
        Assert.Equal("1481/0000", Column(g, "REGNB")(g.CurrentRowIndex))
    End Sub

    <Fact>
    Public Sub GridSettingsAreAppliedAndKeptInTheGridSection()
        Dim list As Form = OpenList("MnuBanks", "FFrmBanks")
        ' In the settings dialog, the column is selected in the list of visible columns and moved
        ' out of it with btnLeft. btnSave applies the change and raises the message answered
        ' below.
        Dim hide As Action(Of Form) = Later(Sub(f)
                                                Dim shown As ListBox = Find(Of ListBox)(f, "LstBVisible")
                                                shown.SelectedIndex = shown.FindStringExact("ОКАТО")
                                                Find(Of Button)(f, "btnLeft").PerformClick()
                                                Find(Of Button)(f, "btnSave").PerformClick()
                                                f.Close()
                                            End Sub)
        Using answer As New DialogAnswer(hide, DialogResult.OK)
            Menu(list, "MnuTunGrid_Mod").PerformClick()
            Assert.Equal("Настройки применены.", answer.Texts(1))
        End Using
        Dim ts As DataGridTableStyle = CType(ListField("FrmBanks", "FTS"), DataGridTableStyle)
        ' A hidden column keeps its column style with width 0 instead of being removed.
        Assert.Equal(0, ts.GridColumnStyles("OKATO").Width)
        ' The list shows the new layout at once: its columns are bound to the data.
        Assert.NotNull(ts.GridColumnStyles("NAMEB").PropertyDescriptor)

        ' A reload (Обновить) keeps it. On leaving the program (SaveAndExit) the layout goes to the SET
        ' file, section [GRID], and comes back from it.
        App.GetType("VELVATIX.FrmBanks", True).GetMethod("Load_Grid").Invoke(Nothing, {0})
        Dim setFile As String = CStr(GetGlobal("gCCFEASETFileName"))
        ' SaveTuningForGridsBeforeExit writes the layout to the SET file named by
        ' gCCFEASETFileName, with one key per column and property. FrmBanksOKATO.W is the hidden
        ' column's width, and FrmBanksNAMEB.N is the name column's position in the table style.
        Run("VELVATIX.TSGrids", "SaveTuningForGridsBeforeExit")
        Assert.Equal("0", CStr(Run("VELVATIX.INIFILES", "GetPrivateIni", "GRID", "FrmBanksOKATO.W", setFile)))
        ' The stored position equals the column's index in GridColumnStyles after the reload.
        Assert.Equal(CStr(ts.GridColumnStyles.IndexOf(ts.GridColumnStyles("NAMEB"))),
                     CStr(Run("VELVATIX.INIFILES", "GetPrivateIni", "GRID", "FrmBanksNAMEB.N", setFile)))
    End Sub

    ' What an editor opened by FrmMain's Add button says when its save button is pressed with the fields given.
    Private Shared Function AddRefused(menuName As String, field As String, fill As Action(Of Form)) As String
        ' Opens the list, answers the editor with the fill and a save, and answers the single
        ' message that the refused save raises. The text returned is that message. Returning
        ' inside Using still disposes the answer.
        OpenList(menuName, field)
        Using answer As New DialogAnswer(Save(fill), DialogResult.OK)
            VELVATIX.FrmMain.ButtonAddClick()
            Return answer.Texts(1)
        End Using
    End Function

    <Fact>
    Public Sub EditorsAskForTheirRequiredFields()
        ' Each editor is filled with everything except one required field and must name what is
        ' missing.
        Assert.Equal("Не указано Полное наименование банка.",
                     AddRefused("MnuBanks", "FFrmBanks", Sub(f) Find(Of TextBox)(f, "TxtRegNum").Text = "3255/0009"))
        Assert.Equal("Отсутствует Ф.И.О. Уполномоченного лица.",
                     AddRefused("MnuUpolnom", "FFrmUpolnom", Sub(f) Find(Of TextBox)(f, "TxtDOL").Text = "Бухгалтер"))
        Assert.Equal("Отсутствует Уполномоченный Банк.",
                     AddRefused("MnuAccounts", "FFrmScheta", Sub(f) Find(Of TextBox)(f, "TxtNumberSchet").Text = "40702840000000000077"))
        Assert.Equal("Отсутствует наименование Иностранного контрагента.",
                     AddRefused("MnuIN_PART", "FFrmIn_Partner", Sub(f) Find(Of TextBox)(f, "tbAdres").Text = "Bryggen 1, Bergen"))
        ' A partner bank given both a BIK and a SWIFT code is refused, because only one of them
        ' may be set.
        Assert.StartsWith("Укажите только один из следующих кодов:",
                     AddRefused("MnuIN_PART_BANKS", "FFrmIn_Part_Banks", Sub(f)
                                                                             Find(Of TextBox)(f, "tbNAMEB").Text = "NORDEA BANK"
                                                                             Find(Of TextBox)(f, "tbBIK").Text = "044525225"
                                                                             Find(Of TextBox)(f, "tbSWIFT").Text = "NDEAFIHH"
                                                                         End Sub))
    End Sub

    <Fact>
    Public Sub BankCodesMustHaveTheirFormat()
        ' Both names are filled so that the checks reach the codes instead of stopping at a
        ' missing name.
        Dim named As Action(Of Form) = Sub(f)
                                           Find(Of TextBox)(f, "TxtName").Text = "Банк"
                                           Find(Of TextBox)(f, "txtNAME_F").Text = "Банк"
                                       End Sub
        ' A registration number of 8 characters is too short. The accepted form has 9 characters
        ' with / as the fifth, as in the seeded 1481/0000.
        Assert.StartsWith("Регистрационный / порядковый номер должен быть 9 разрядов.",
                          AddRefused("MnuBanks", "FFrmBanks", Sub(f)
                                                                  named(f)
                                                                  Find(Of TextBox)(f, "TxtRegNum").Text = "32550009"
                                                              End Sub))
        ' Nine characters, but with a digit where the fifth must be /.
        Assert.StartsWith("В 5-ом разряде Регистрационного / порядкового номера должен быть символ ""/"".",
                          AddRefused("MnuBanks", "FFrmBanks", Sub(f)
                                                                  named(f)
                                                                  Find(Of TextBox)(f, "TxtRegNum").Text = "325500009"
                                                              End Sub))
        ' OGRN: 13 characters; BIK keeps only digits as it is typed.
        Dim bik As String = Nothing
        ' Twelve digits, one short, so the OGRN counts as incomplete.
        Assert.StartsWith("ОГРН указан не полностью.",
                          AddRefused("MnuBanks", "FFrmBanks", Sub(f)
                                                                  named(f)
                                                                  Find(Of TextBox)(f, "TxtBIK").Text = "04-45 25a225"
                                                                  bik = Find(Of TextBox)(f, "TxtBIK").Text
                                                                  Find(Of TextBox)(f, "TxtOGRN").Text = "102770013219"
                                                              End Sub))
        ' The BIK typed as 04-45 25a225 kept only its digits: the hyphen, the space and the letter
        ' were dropped, leaving the nine digits 044525225.
        Assert.Equal("044525225", bik)
    End Sub

    <Fact>
    Public Sub DuplicatesAreRefused()
        ' A seeded bank's registration number under other names is refused as a duplicate.
        Assert.Equal("Дублирование информации.",
                     AddRefused("MnuBanks", "FFrmBanks", Sub(f)
                                                             Find(Of TextBox)(f, "TxtName").Text = "Другой банк"
                                                             Find(Of TextBox)(f, "txtNAME_F").Text = "Другой банк"
                                                             Find(Of TextBox)(f, "TxtRegNum").Text = "1481/0000"
                                                         End Sub))
        ' The partner is chosen first, as in the add test, so the grid lists the partner's seeded
        ' bank whose values are copied below.
        OpenList("MnuIN_PART_BANKS", "FFrmIn_Part_Banks")
        Dim partners As ComboBox = CType(ListField("FrmIn_Part_Banks", "FCmbIN_PART"), ComboBox)
        partners.SelectedIndex = partners.FindStringExact("Maschinenbau Müller GmbH")
        Assert.Equal("Данный Банк Иностранного контрагента уже существует.",
                     AddRefused("MnuIN_PART_BANKS", "FFrmIn_Part_Banks", Sub(f)
                                                                             ' The name, SWIFT code and country code are all
                                                                             ' copied from the partner's first listed bank, so
                                                                             ' the new bank equals an existing one.
                                                                             Find(Of TextBox)(f, "tbNAMEB").Text = Column(Grid("FrmIn_Part_Banks"), "NAMEB")(0)
                                                                             Find(Of TextBox)(f, "tbSWIFT").Text = Column(Grid("FrmIn_Part_Banks"), "SWIFT")(0)
                                                                             Dim kods As ComboBox = Find(Of ComboBox)(f, "cmbKODS")
                                                                             kods.SelectedIndex = kods.FindStringExact(Column(Grid("FrmIn_Part_Banks"), "KODS")(0))
                                                                         End Sub))
    End Sub

    <Fact>
    Public Sub BankAndPartnerInUseAreNotDeleted()
        ' A PS of participant 1 drawn up in VTB with partner 2 (the PS table is db/53_ps.sql's).
        Query("INSERT INTO PS (RESIDENT_ID, PS_ID, BANK_ID, PARTNER_ID, N_PS) VALUES (1, @p0, 2, 2, @p1)", 990013, "99000013/1000/0000/1/1")
        Try
            OpenList("MnuBanks", "FFrmBanks")
            ' This is the bank the certificate was drawn up in, so its deletion is refused because
            ' of the certificate.
            SelectRow("FrmBanks", "REGNB", "1000/0000")
            Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
                VELVATIX.FrmMain.ButtonDeleteClick()
                Assert.Equal("Уполномоченный Банк удалению не подлежит." & vbCrLf & "Cуществуют ПС, оформленные в данном Уполномоченном Банке.", answer.Texts(1))
            End Using
            ' This bank is refused for a different reason: accounts refer to it.
            SelectRow("FrmBanks", "REGNB", "1481/0000")
            Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
                VELVATIX.FrmMain.ButtonDeleteClick()
                Assert.Equal("Уполномоченный Банк удалению не подлежит." & vbCrLf & "Cуществуют Счета, ссылающиеся на данный Уполномоченный Банк.", answer.Texts(1))
            End Using
            ' Both refused banks are still in the list.
            Assert.Contains("1000/0000", Column(Grid("FrmBanks"), "REGNB"))
            Assert.Contains("1481/0000", Column(Grid("FrmBanks"), "REGNB"))

            OpenList("MnuIN_PART", "FFrmIn_Partner")
            ' Partner 2, the one the certificate names, is selected by its ID.
            SelectRow("FrmIn_Partner", "PARTNER_ID", 2)
            Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
                VELVATIX.FrmMain.ButtonDeleteClick()
                Assert.Equal("Иностранный контрагент не может быть удалён, так как на него есть ссылки в Паспортах сделок.", answer.Texts(1))
            End Using
            Assert.Contains("2", Column(Grid("FrmIn_Partner"), "PARTNER_ID"))
        Finally
            Query("DELETE FROM PS WHERE RESIDENT_ID = 1 AND PS_ID = @p0", 990013)
        End Try
    End Sub

    <Fact>
    Public Sub AuditorSeesTheEditorsButCannotSave()
        ' The auditor role lasts only for this test, because the constructor sets USER again
        ' before the next.
        SetGlobal("gUserRole", "AUDIT")
        For Each l In {({"MnuBanks", "FFrmBanks"}), ({"MnuUpolnom", "FFrmUpolnom"}), ({"MnuAccounts", "FFrmScheta"}),
                       ({"MnuIN_PART", "FFrmIn_Partner"}), ({"MnuIN_PART_BANKS", "FFrmIn_Part_Banks"})}
            OpenList(l(0), l(1))
            ' The partner is chosen so that its seeded bank is listed for Edit to open.
            If l(1) = "FFrmIn_Part_Banks" Then
                Dim partners As ComboBox = CType(ListField("FrmIn_Part_Banks", "FCmbIN_PART"), ComboBox)
                partners.SelectedIndex = partners.FindStringExact("Maschinenbau Müller GmbH")
            End If
            Dim state As String = Nothing
            ' A single answer: the callback records the editor's caption and whether its save
            ' button is enabled, then closes it. No message is expected.
            Using answer As New DialogAnswer(Later(Sub(f)
                                                       state = f.Text & "|" & Find(Of Button)(f, "BtnAdd").Enabled
                                                       f.Close()
                                                   End Sub))
                VELVATIX.FrmMain.ButtonEditClick()
            End Using
            ' For every list the editor opens in its edit mode, with a caption starting Коррекция
            ' and the save button disabled.
            Assert.StartsWith("Коррекция", state)
            Assert.EndsWith("|False", state)
        Next
    End Sub
End Class
