Imports System.Data.SqlClient
Imports NSI

''' <summary>
''' NSI.exe (003_NSI): its main window opens each reference list, and the toolbar adds, edits, deletes, finds and
''' loads rates, against the SQL Server stand-in with the database from db/ and the DailyInfo stand-in.
''' </summary>
Public Class NsiTests

    ''' <summary>
    ''' The main window of the test now running; each Start builds a new one, and Open, Toolbar and
    ''' the menu clicks all act on it.
    ''' </summary>
    Private Main As FrmMain

    ' Logs in as AppMain does (SELNEZO.INI and SELNEZO.SET where the run script wrote them), then shows the main window.
    Private Sub Start(Optional ByVal user As String = "USER1", Optional ByVal password As String = "user1")
        ' Both paths are set before ReadCCFEAINI and ReadCCFEASET run, because those reads take
        ' their file names from these globals.
        gCCFEAINIFileName = WindowsDirectory() & "\SELNEZO.INI"
        gCCFEASETFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\SELNEZO.SET"
        ' Cleared so that the database name comes from the INI file just read and not from an
        ' earlier test in the same process.
        gDataBaseName = ""
        ' Each of these calls returns 0 on success, so a setup failure stops the test here instead
        ' of at a later, less telling query.
        Assert.Equal(0, ReadCCFEAINI())
        Assert.Equal(0, ReadCCFEASET())
        gAppUserName = user
        gAppUserPassword = password
        ' CheckSecurity works on the user name and password set just above, so they must be
        ' assigned first; Auditor_CannotAdd passes another user this way to get the restricted
        ' toolbar.
        Assert.Equal(0, CheckSecurity())
        ' Built only after the INI values and the login are in place, since the connection string
        ' is made from those globals.
        MakeConnectionString()
        Assert.True(CheckNumbersOptions())
        Main = New FrmMain
        Main.Show()
        ' Lets the newly shown window process its pending messages before the test clicks its
        ' menus.
        Application.DoEvents()
    End Sub

    ' A list as the menu opens it, made the active MDI child.
    Private Sub Open(ByVal menu As MenuItem, ByVal tag As String)
        ' The menu handler creates or activates the MDI child; DoEvents lets that finish so that
        ' strLastMDIForm holds the list just opened when it is compared with the expected form
        ' name.
        menu.PerformClick()
        Application.DoEvents()
        Assert.Equal(tag, strLastMDIForm)
    End Sub

    Private Sub Toolbar(ByVal button As ToolBarButton)
        ' Calls the toolbar's click handler directly with event arguments that wrap the button, so
        ' the handler runs whether or not the button is enabled; the tests check Enabled
        ' separately.
        Main.ToolBar1_ButtonClick(Main.ToolBar1, New ToolBarButtonClickEventArgs(button))
    End Sub

    Private Shared Function Query(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        ' Built from the globals that Start loads, so Query is only usable after Start; each call
        ' opens its own connection, and Using closes it even when the statement fails.
        Using cn As New SqlConnection("database=" & gDataBaseName & "; server=" & gSQLServerName & "; uid=" & gSQLUserName & "; pwd=" & gSQLUserPassword)
            Dim cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                ' Values are bound in order as @P0, @P1 and so on, which is how the SQL text must
                ' name them.
                cmd.Parameters.AddWithValue("@P" & i, values(i))
            Next
            Dim t As New DataTable
            ' The adapter opens and closes the connection itself; a procedure that returns no
            ' result set leaves the table empty, and the callers that run such procedures ignore
            ' the result.
            Call New SqlDataAdapter(cmd).Fill(t)
            Return t
        End Using
    End Function

    ' Makes the row whose column 0 holds the code the grid's current row.
    Private Shared Sub SelectRow(ByVal grid As DataGrid, ByVal count As Integer, ByVal code As String, Optional ByVal col1 As String = Nothing)
        ' Only the first count rows are scanned; callers pass the list's own row counter for the
        ' grid.
        For i As Integer = 0 To count - 1
            ' Column 0 is trimmed before comparison, so trailing spaces in a code do not stop a
            ' match; with col1 given, column 1 must also format as dd.MM.yyyy to that text, which
            ' tells apart the rates of one currency on different dates.
            If CStr(grid(i, 0)).Trim = code AndAlso (col1 Is Nothing OrElse Format(grid(i, 1), "dd.MM.yyyy") = col1) Then
                grid.CurrentRowIndex = i
                Return
            End If
        Next
        ' Failing loudly keeps a later Edit or Delete from acting on whatever row happened to be
        ' current.
        Throw New Exception("no row " & code)
    End Sub

    ' Answers a detail dialog: fills it, presses its Add/Save button, closes it.
    Private Shared Function Fill(Of T As Form)(ByVal filling As Action(Of T), ByVal press As Func(Of T, Button)) As Action(Of Form)
        ' The returned action runs on the dialog's thread when DialogAnswer posts it; the fields
        ' are filled at once, while pressing the button is posted once more through Later.
        Return Sub(f As Form)
                   filling(CType(f, T))
                   ' Pressing the button later lets DialogAnswer's tick return first, so the
                   ' message box the button opens is seen by a following tick and gets the next
                   ' answer; the dialog is closed after the button's handler returns.
                   Later(f, Sub()
                                press(CType(f, T)).PerformClick()
                                f.Close()
                            End Sub)
               End Sub
    End Function

    ' Runs the steps once the answer has been given, so that the message boxes they open are answered in turn.
    Private Shared Sub Later(ByVal f As Form, ByVal steps As MethodInvoker)
        ' BeginInvoke queues the steps on the form's thread and returns at once, so they run only
        ' after the current handler, such as DialogAnswer's tick, has finished.
        f.BeginInvoke(steps)
    End Sub

    Private Shared Sub Hide(ByVal f As Form)
        ' The main window is hidden rather than closed at the end of each test; the next Start
        ' shows a new one.
        f.Hide()
    End Sub

    ' ---- the jobs ----

    <Fact>
    Public Sub Currencies_AddEditDelete()
        Start()
        ' Removes any row left by an earlier failed run, so that Add starts from a known count.
        Query("EXECUTE U_VALW_DELETE @KOD = '998', @RC = 0")
        Open(Main.MnuVALW, "FrmVALW")
        ' The list's row counter before the add; the add must raise it by one and the delete must
        ' bring it back.
        Dim before As Integer = VALWCount
        ' Two answers in turn: first the detail dialog is filled and saved, then OK for the
        ' message box the save opens, so Texts(0) is the dialog's caption and Texts(1) that
        ' message.
        Using answer As New DialogAnswer(Fill(Of FrmVALWD)(Sub(d)
                                                                d.txtKOD.Text = "998"
                                                                d.txtNAMEV.Text = "Тестовая валюта"
                                                                d.txtKOD_LAT.Text = "TST"
                                                            End Sub, Function(d) d.BtnAdd), DialogResult.OK)
            Toolbar(FrmMain.FToolBarAdd)
            Assert.Equal("Информация добавлена в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal(before + 1, VALWCount)
        ' After the add, the new row is expected to be the grid's current row, which is also why
        ' the following Edit acts on it.
        Assert.Equal("998", CStr(FrmVALW.FGrid(FrmVALW.FGrid.CurrentRowIndex, 0)))

        Dim shownLat As String = ""
        Using answer As New DialogAnswer(Fill(Of FrmVALWD)(Sub(d)
                                                                ' Read before any change, to prove that the edit
                                                                ' dialog opens already loaded with the stored Latin
                                                                ' code.
                                                                shownLat = d.txtKOD_LAT.Text
                                                                d.txtNAMEV.Text = "Другая валюта"
                                                            End Sub, Function(d) d.BtnAdd), DialogResult.OK)
            Toolbar(FrmMain.FToolBarEdit)
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal("TST", shownLat)
        Assert.Equal("Другая валюта", Query("EXECUTE U_VALW_SELECT_NAME @KOD = '998'").Rows(0)(0))

        ' Reselected explicitly, so the delete does not depend on where the edit left the cursor.
        SelectRow(FrmVALW.FGrid, VALWCount, "998")

        ' The delete shows two message boxes, a question and then the result, and each gets OK;
        ' Texts(1) is the second one.
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            Toolbar(FrmMain.FToolBarDelete)
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal(before, VALWCount)
        Assert.Equal(0, Query("EXECUTE U_VALW_SELECT_NAME @KOD = '998'").Rows.Count)
        Hide(Main)
    End Sub

    <Fact>
    Public Sub RatesByDate_AddEditDelete()
        Start()
        ' Clears the rate this test adds, so a failed earlier run cannot make the add a duplicate.
        Query("EXECUTE U_VALUTA_DELETE @KOD = '840', @DATEK = '20240115', @RC = 0")
        Open(Main.MnuVALUTA, "FrmVALUTA")
        ' The rate-loading button is expected to be enabled once the rates list is the active
        ' child.
        Assert.True(FrmMain.FToolBarLoadKurs.Enabled)
        Dim before As Integer = VALUTACount
        Using answer As New DialogAnswer(Fill(Of FrmVALUTAD)(Sub(d)
                                                                  d.cmbKOD.Text = "840"
                                                                  d.txtDATEK.Text = "15.01.2024"
                                                                  d.txtKOL.Text = "1"
                                                                  ' ToString uses the current culture's decimal
                                                                  ' separator, which is the form in which the dialog's
                                                                  ' text box takes a number.
                                                                  d.txtOKURS.Text = (91.25D).ToString()
                                                              End Sub, Function(d) d.BtnAdd), DialogResult.OK)
            Toolbar(FrmMain.FToolBarAdd)
            Assert.Equal("Информация добавлена в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal(before + 1, VALUTACount)

        ' The date is passed as well, because one currency code appears once for each date that
        ' has a rate.
        SelectRow(FrmVALUTA.FGrid, VALUTACount, "840", "15.01.2024")
        Dim shownDate As String = ""
        Using answer As New DialogAnswer(Fill(Of FrmVALUTAD)(Sub(d)
                                                                  shownDate = d.txtDATEK.Text
                                                                  d.txtOKURS.Text = (92.5D).ToString()
                                                                  d.txtKOL.Text = "10"
                                                              End Sub, Function(d) d.BtnAdd), DialogResult.OK)
            Toolbar(FrmMain.FToolBarEdit)
            Assert.Equal("Изменения внесены в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal("15.01.2024", shownDate)
        Dim row As DataRow = Query("SELECT KOL, OKURS FROM VALUTA WHERE KOD = '840' AND DATEK = '2024-01-15'").Rows(0)
        ' Both columns are converted to Decimal, so the comparison holds whatever numeric type the
        ' database returns.
        Assert.Equal({10D, 92.5D}, {CDec(row(0)), CDec(row(1))})

        SelectRow(FrmVALUTA.FGrid, VALUTACount, "840", "15.01.2024")
        ' No text is checked here; the delete is verified through the counter and the database
        ' below.
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            Toolbar(FrmMain.FToolBarDelete)
        End Using
        Assert.Equal(before, VALUTACount)
        Assert.Equal(0, Query("SELECT * FROM VALUTA WHERE KOD = '840' AND DATEK = '2024-01-15'").Rows.Count)
        Hide(Main)
    End Sub

    ' The Central Bank's rates of 09-11.01.2024 through the DailyInfo stand-in (its DailyInfoRates.txt): 14 rates,
    ' of which 8 new, 1 changed (EUR of 09.01), 2 as stored, 3 of a currency (156) not in the list.
    <Fact>
    Public Sub LoadsRatesFromCentralBank_PreviewThenSave()
        Start()
        ' Resets the data to what the loaded file is compared against: no rates after the start of
        ' the range, and EUR on its first day set to a value that differs from the loaded one, so
        ' exactly one rate counts as updated.
        Query("DELETE FROM VALUTA WHERE DATEK > '2024-01-09'")
        Query("UPDATE VALUTA SET OKURS = 99.1738 WHERE KOD = '978' AND DATEK = '2024-01-09'")
        Open(Main.MnuVALUTA, "FrmVALUTA")
        Dim shown As Integer = -1
        Dim proxy As String = "", latest As String = ""
        ' Three answers in order: the load dialog, the proxy dialog that its proxy button opens,
        ' then OK for the summary message box, which is therefore Texts(2).
        Using answer As New DialogAnswer(
                New Action(Of Form)(Sub(f As Form)
                                        Dim d As FrmLoadKursFromCB = CType(f, FrmLoadKursFromCB)
                                        latest = d.lbDateCB.Text
                                        Later(f, Sub()
                                                     ' This modal proxy dialog opens inside the posted
                                                     ' steps, after DialogAnswer's tick has returned, so
                                                     ' a later tick finds it and runs the second answer,
                                                     ' which closes it before the dates are entered.
                                                     d.btnProxyTuner.PerformClick()
                                                     d.tbDateBEG.Text = "09.01.2024"
                                                     d.tbDateEND.Text = "11.01.2024"
                                                     d.btnShow.PerformClick()
                                                     ' The rows shown in the preview grid before saving:
                                                     ' 8 new, 1 changed, 2 as stored and 3 of an unlisted
                                                     ' currency add up to the 14 asserted below.
                                                     shown = CType(d.GridKurs.DataSource, DataTable).DefaultView.Count
                                                     d.btnLoad.PerformClick()
                                                     d.Close()
                                                 End Sub)
                                    End Sub),
                New Action(Of Form)(Sub(f As Form)
                                        Dim p As FrmProxyTuner = CType(f, FrmProxyTuner)
                                        ' Captures the proxy host, port and whether the
                                        ' manual-proxy option is selected, as the dialog loads
                                        ' them from the stored settings.
                                        proxy = p.txtIP.Text & ":" & p.txtPort.Text & " " & p.rbTunerProxy.Checked
                                        p.Close()
                                    End Sub),
                DialogResult.OK)
            Toolbar(FrmMain.FToolBarLoadKurs)
            Assert.Equal("11.01.2024", latest)
            Assert.Equal("127.0.0.1:18080 True", proxy)
            Assert.Equal(14, shown)
            Assert.Contains("Всего записей курсов: 14" & vbCrLf & "Добавлено записей курсов: 8" & vbCrLf & "Обновлено записей курсов: 1" & vbCrLf &
                            "Отвергнуто записей курсов (ошибка при загрузке информации): 0" & vbCrLf &
                            "Отвергнуто записей курсов (валюта  отсутствует в справочнике): 3", answer.Texts(2))
        End Using
        ' Spot checks after the save: a newly added rate, and the EUR rate that the load replaced.
        Assert.Equal(61.827D, CDec(Query("SELECT OKURS FROM VALUTA WHERE KOD = '392' AND DATEK = '2024-01-11'").Rows(0)(0)))
        Assert.Equal(99.3346D, CDec(Query("SELECT OKURS FROM VALUTA WHERE KOD = '978' AND DATEK = '2024-01-09'").Rows(0)(0)))
        ' Restores the database state found at the start of this test.
        Query("DELETE FROM VALUTA WHERE DATEK > '2024-01-09'")
        Query("UPDATE VALUTA SET OKURS = 99.1738 WHERE KOD = '978' AND DATEK = '2024-01-09'")
        Hide(Main)
    End Sub

    ' Reading a DBF file needs Jet OLE DB, which is not to be had: the form opens and asks for its file first.
    <Fact>
    Public Sub LoadRatesFromDbf_FormOpensAndAsksForFile()
        Start()
        Open(Main.MnuVALUTA, "FrmVALUTA")
        ' The action presses Load with no file chosen, then closes the form; the OK answers the
        ' message box that results, which becomes Texts(1).
        Using answer As New DialogAnswer(New Action(Of Form)(Sub(f As Form)
                                                                 Later(f, Sub()
                                                                              CType(f, FrmLoadKurs).BtnLoad.PerformClick()
                                                                              f.Close()
                                                                          End Sub)
                                                             End Sub), DialogResult.OK)
            Main.MnuLoadKursFromDBF.PerformClick()
            Assert.Equal("Не выбран файл курсов валют", answer.Texts(1))
        End Using
        Hide(Main)
    End Sub

    <Fact>
    Public Sub CustomsOffices_AddEditDelete()
        Start()
        ' Clears the 8-digit code this test adds and later renames.
        Query("EXECUTE U_KTAM_DELETE @KOD = '10999000', @RC = 0")
        Open(Main.MnuKTAM, "FrmKTAM")
        Dim before As Integer = KTAMCount
        Using answer As New DialogAnswer(Fill(Of FrmKTAMD)(Sub(d)
                                                                d.txtKOD.Text = "10999000"
                                                                d.txtNAMET.Text = "Тестовая таможня"
                                                            End Sub, Function(d) d.BtnAdd), DialogResult.OK)
            Toolbar(FrmMain.FToolBarAdd)
            Assert.Equal("Информация добавлена в базу данных.", answer.Texts(1))
        End Using
        Assert.Equal(before + 1, KTAMCount)

        SelectRow(FrmKTAM.FGrid, KTAMCount, "10999000")
        Using answer As New DialogAnswer(Fill(Of FrmKTAMD)(Sub(d)
                                                                ' The edit changes the code itself from 8 digits to
                                                                ' 5, so the checks and the delete that follow look
                                                                ' for the new code.
                                                                d.txtKOD.Text = "10999"
                                                                d.txtNAMET.Text = "Тестовый пост"
                                                            End Sub, Function(d) d.BtnAdd), DialogResult.OK)
            Toolbar(FrmMain.FToolBarEdit)
        End Using
        ' Reads the row back by its new code, which shows that the edit renamed the existing row.
        Assert.Equal("Тестовый пост", Query("SELECT NAMET FROM KTAM WHERE KOD = '10999'").Rows(0)(0))

        SelectRow(FrmKTAM.FGrid, KTAMCount, "10999")
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            Toolbar(FrmMain.FToolBarDelete)
        End Using
        Assert.Equal(before, KTAMCount)
        Hide(Main)
    End Sub

    <Fact>
    Public Sub Countries_AddEditDelete()
        Start()
        ' Clears the test country from any earlier failed run.
        Query("EXECUTE U_OKSMT_DELETE @KOD = '999', @RC = 0")
        Open(Main.MnuOKSMT, "FrmOKSMT")
        Dim before As Integer = OKSMTCount
        Using answer As New DialogAnswer(Fill(Of FrmOKSMTD)(Sub(d)
                                                                 d.txtKOD.Text = "999"
                                                                 d.txtNAMES.Text = "ТЕСТЛАНДИЯ"
                                                                 d.txtNAMES_FULL.Text = "Республика Тестландия"
                                                             End Sub, Function(d) d.BtnAdd), DialogResult.OK)
            Toolbar(FrmMain.FToolBarAdd)
        End Using
        Assert.Equal(before + 1, OKSMTCount)

        SelectRow(FrmOKSMT.FGrid, OKSMTCount, "999")
        ' Only the full name is changed; the other fields keep the values the dialog loaded from
        ' the row.
        Using answer As New DialogAnswer(Fill(Of FrmOKSMTD)(Sub(d) d.txtNAMES_FULL.Text = "Королевство Тестландия", Function(d) d.BtnAdd), DialogResult.OK)
            Toolbar(FrmMain.FToolBarEdit)
        End Using
        Assert.Equal("Королевство Тестландия", Query("SELECT NAMES_FULL FROM OKSMT WHERE KOD = '999'").Rows(0)(0))

        SelectRow(FrmOKSMT.FGrid, OKSMTCount, "999")
        Using answer As New DialogAnswer(DialogResult.OK, DialogResult.OK)
            Toolbar(FrmMain.FToolBarDelete)
        End Using
        Assert.Equal(before, OKSMTCount)
        Hide(Main)
    End Sub

    <Fact>
    Public Sub ReadOnlyLists_LoadTheirRows()
        Start()
        ' Each entry holds the menu item, the MDI form name that Open expects, and the table text
        ' counted with SELECT COUNT(*); the VID_KONTR entry carries a WHERE clause because that
        ' list shows only some types.
        Dim lists = {(Main.MnuBIK, "FrmBIK", "BIK"), (Main.MnuSWIFT, "FrmSWIFT", "SWIFT"), (Main.MnuVIDOP, "FrmVIDOP", "VIDOP"),
                     (Main.MnuVIDOB, "FrmVIDOB", "VIDOB"), (Main.MnuPOGASHEN, "FrmPOGASHEN", "POGASHEN"),
                     (Main.MnuConfirm_Doc, "FrmConfirm_Doc", "CONFIRM_DOC_NAMES"), (Main.MnuIZMEN_ZADOL, "FrmIZMEN_ZADOL", "IZMEN_ZADOL"),
                     (Main.MnuLIBOR, "FrmLIBOR", "LIBOR"), (Main.MnuVID_KONTR, "FrmVID_KONTR", "VID_KONTR WHERE TYPE IN (1, 2)"), (Main.MnuVID_USLUG, "FrmVID_USLUG", "VID_USLUG")}
        Dim counts As New List(Of Integer)
        For Each l In lists
            Open(l.Item1, l.Item2)
            Assert.False(FrmMain.FToolBarAdd.Enabled)
            Assert.False(FrmMain.FToolBarDelete.Enabled)
            Assert.True(FrmMain.FToolBarFind.Enabled)
            ' The status bar text must end with " / " and the table's row count, so the list has
            ' loaded every row.
            Assert.EndsWith(" / " & CStr(Query("SELECT COUNT(*) FROM " & l.Item3).Rows(0)(0)), FrmMain.FStatusBarPanel.Text)
        Next
        ' Each list's row counter is compared with the database count, in the same order as the
        ' entries above.
        Assert.Equal({BIKCount, SWIFTCount, VIDOPCount, VIDOBCount, POGASHENCount, CONFIRM_DOCCount, IZMEN_ZADOLCount, LIBORCount, VID_KONTRCount, VID_USLUGCount},
                     lists.Select(Function(l) CInt(Query("SELECT COUNT(*) FROM " & l.Item3).Rows(0)(0))).ToArray())
        Hide(Main)
    End Sub

    <Fact>
    Public Sub FindInColumn_DownUpAndCase()
        Start()
        Open(Main.MnuVALW, "FrmVALW")
        Dim grid As DataGrid = FrmVALW.FGrid
        ' Row 0, column 1: the search starts at the top of the list and looks in the name column.
        grid.CurrentCell = New DataGridCell(0, 1)
        Dim find = Function(text As String, down As Boolean, matchCase As Boolean) As Action(Of Form)
                       Return Fill(Of FrmFindInCol)(Sub(d)
                                                        d.tbFindText.Text = text
                                                        d.ChkRegistr.Checked = matchCase
                                                    End Sub, Function(d) If(down, d.btnFindDown, d.btnFindUp))
                   End Function
        ' The index of the first row whose name is exactly the given text; First throws, failing
        ' the test, when no row has it.
        Dim rowOf = Function(name As String) Enumerable.Range(0, VALWCount).First(Function(i) CStr(grid(i, 1)) = name)

        ' Downward and case-insensitive from the top, the lower-case search text finds the row
        ' whose name starts with an upper-case letter.
        Using New DialogAnswer(find("евро", True, False))
            Toolbar(FrmMain.FToolBarFind)
        End Using
        Assert.Equal(rowOf("Евро"), grid.CurrentRowIndex)

        ' Upward and case-insensitive from the row found above.
        Using New DialogAnswer(find("доллар", False, False))
            Toolbar(FrmMain.FToolBarFind)
        End Using
        Assert.Equal(rowOf("Доллар США"), grid.CurrentRowIndex)

        ' Case-sensitive, upwards from "Евро": "Доллар США" no longer matches, "Австралийский доллар" does.
        grid.CurrentCell = New DataGridCell(rowOf("Евро"), 1)
        Using New DialogAnswer(find("доллар", False, True))
            Toolbar(FrmMain.FToolBarFind)
        End Using
        Assert.Equal(rowOf("Австралийский доллар"), grid.CurrentRowIndex)

        ' Case-sensitive and all in upper case, the text matches no name, so the dialog's search
        ' shows a not-found message, answered with OK.
        Using answer As New DialogAnswer(find("ЕВРО", True, True), DialogResult.OK)
            Toolbar(FrmMain.FToolBarFind)
            Assert.StartsWith("Информация не найдена.", answer.Texts(1))
        End Using
        ' A failed search leaves the current row where the previous search put it.
        Assert.Equal(rowOf("Австралийский доллар"), grid.CurrentRowIndex)
        Hide(Main)
    End Sub

    ' ---- rules and error paths ----

    <Fact>
    Public Sub Currency_EmptyCode_IsRefused()
        Start()
        Open(Main.MnuVALW, "FrmVALW")
        ' Only the name is filled, so the save must be refused for the empty code, and the message
        ' box is the second answer.
        Using answer As New DialogAnswer(Fill(Of FrmVALWD)(Sub(d) d.txtNAMEV.Text = "Без кода", Function(d) d.BtnAdd), DialogResult.OK)
            Toolbar(FrmMain.FToolBarAdd)
            Assert.Equal("Отсутствует код валюты.", answer.Texts(1))
        End Using
        Hide(Main)
    End Sub

    <Fact>
    Public Sub CustomsOffice_CodeOfSevenDigits_IsRefused()
        Start()
        Open(Main.MnuKTAM, "FrmKTAM")
        Dim before As Integer = KTAMCount
        Using answer As New DialogAnswer(Fill(Of FrmKTAMD)(Sub(d)
                                                                d.txtKOD.Text = "1099900"
                                                                d.txtNAMET.Text = "Тестовая таможня"
                                                            End Sub, Function(d) d.BtnAdd), DialogResult.OK)
            Toolbar(FrmMain.FToolBarAdd)
            ' A 7-digit code fits neither allowed length, 5 or 8, so the save is refused.
            Assert.Equal("Код таможенного органа состоит из 5 или 8 символов.", answer.Texts(1))
        End Using
        ' Confirms that the refused code never reached the table.
        Assert.Equal(0, Query("SELECT * FROM KTAM WHERE KOD = '1099900'").Rows.Count)
        Hide(Main)
    End Sub

    <Fact>
    Public Sub Country_CodeOfTwoCharacters_IsRefused()
        Start()
        Open(Main.MnuOKSMT, "FrmOKSMT")
        Using answer As New DialogAnswer(Fill(Of FrmOKSMTD)(Sub(d)
                                                                 ' Two characters, while the rule asks for exactly
                                                                 ' three.
                                                                 d.txtKOD.Text = "99"
                                                                 d.txtNAMES.Text = "ТЕСТЛАНДИЯ"
                                                                 d.txtNAMES_FULL.Text = "Республика Тестландия"
                                                             End Sub, Function(d) d.BtnAdd), DialogResult.OK)
            Toolbar(FrmMain.FToolBarAdd)
            Assert.Equal("Код страны должен быть 3 символа.", answer.Texts(1))
        End Using
        Assert.Equal(0, Query("SELECT * FROM OKSMT WHERE KOD = '99'").Rows.Count)
        Hide(Main)
    End Sub

    <Fact>
    Public Sub Rate_SameCurrencyAndDateTwice_IsRefused()
        Start()
        Open(Main.MnuVALUTA, "FrmVALUTA")
        Dim before As Integer = VALUTACount
        ' This currency and date already have a rate in the database, so the add must be refused
        ' with the message checked below.
        Using answer As New DialogAnswer(Fill(Of FrmVALUTAD)(Sub(d)
                                                                  d.cmbKOD.Text = "840"
                                                                  d.txtDATEK.Text = "29.12.2023"
                                                                  d.txtKOL.Text = "1"
                                                                  d.txtOKURS.Text = "90"
                                                              End Sub, Function(d) d.BtnAdd), DialogResult.OK)
            Toolbar(FrmMain.FToolBarAdd)
            Assert.Equal("Курс валюты с кодом 840 на дату 29.12.2023 уже есть в справочнике", answer.Texts(1))
        End Using
        ' The stored rate keeps its value after the refused add.
        Assert.Equal(89.6883D, CDec(Query("SELECT OKURS FROM VALUTA WHERE KOD = '840' AND DATEK = '2023-12-29'").Rows(0)(0)))
        Hide(Main)
    End Sub

    <Fact>
    Public Sub Auditor_CannotAdd()
        ' Logs in as the auditor, for whom the toolbar allows viewing and editing but not adding
        ' or deleting.
        Start("AUDIT1", "audit1")
        Open(Main.MnuKTAM, "FrmKTAM")
        Assert.False(FrmMain.FToolBarAdd.Enabled)
        Assert.False(FrmMain.FToolBarDelete.Enabled)
        Assert.True(FrmMain.FToolBarEdit.Enabled)
        ' Starts as True, so the assertion below also fails if the dialog never opened and the
        ' action never ran.
        Dim saveEnabled As Boolean = True
        Using New DialogAnswer(New Action(Of Form)(Sub(f As Form)
                                                       ' The dialog is closed without saving, so the
                                                       ' auditor's test changes no data.
                                                       saveEnabled = CType(f, FrmKTAMD).BtnAdd.Enabled
                                                       f.Close()
                                                   End Sub))
            Toolbar(FrmMain.FToolBarEdit)
        End Using
        Assert.False(saveEnabled)
        Hide(Main)
    End Sub

    ' The manual proxy with its port left empty: the save is refused with a message instead of failing.
    <Fact>
    Public Sub ProxySettings_EmptyPort_IsRefused()
        Start()
        Using f As New FrmProxyTuner
            ' Shown without ShowDialog, so the form is not modal and DialogAnswer only answers the
            ' message box, which is therefore Texts(0).
            f.Show()
            f.rbTunerProxy.Checked = True
            f.txtPort.Text = ""
            Using answer As New DialogAnswer(DialogResult.OK)
                f.btnSave.PerformClick()
                Assert.Equal("Неверно указан порт прокси-сервера.", answer.Texts(0))
            End Using
        End Using
        Hide(Main)
    End Sub

    ' A first start whose SELNEZO.INI lacks the temporary login: the database name corrected in the connection
    ' dialog is the one taken, not the one the file held before.
    <Fact>
    Public Sub ConnectionDialog_CorrectedDatabaseName_IsTaken()
        Start()
        ' The server and temporary login are read from the real INI by Start, then written to the
        ' test's own file.
        Dim server As String = gSQLServerName, tmpId As String = gSQLUserTmp_ID, tmpPw As String = gSQLUserTmp_PW
        ' Points the INI global at a file in the temp folder, so the real SELNEZO.INI is neither
        ' read nor overwritten.
        gCCFEAINIFileName = IO.Path.Combine(IO.Path.GetTempPath(), "NsiTests.INI")
        ' The file holds only the server and an old database name, without the temporary login.
        IO.File.WriteAllText(gCCFEAINIFileName, "[CONNECTION]" & vbCrLf & "SQLServerName=" & server & vbCrLf & "DataBaseName=VK_OLD" & vbCrLf)
        gDataBaseName = ""
        Dim fill As Action(Of Form) = Sub(dialog)
                                          Dim c As NSI.FrmConnection = CType(dialog, NSI.FrmConnection)
                                          c.tbDataBaseName.Text = "VK"
                                          c.tbUserTmp_ID.Text = tmpId
                                          c.tbUserTmp_PW.Text = tmpPw
                                          Later(c, Sub()
                                                       c.btnSave.PerformClick()
                                                       c.btnExit.PerformClick()
                                                   End Sub)
                                      End Sub
        ' Yes answers the first message box ReadCCFEAINI shows, the action fills and saves the
        ' connection dialog, and OK answers the message the save opens, which is Texts(2).
        Using answer As New DialogAnswer(DialogResult.Yes, fill, DialogResult.OK)
            Assert.Equal(0, ReadCCFEAINI())
            Assert.Equal("Параметры для соединения с базой данных сохранены.", answer.Texts(2))
        End Using
        ' The name typed into the dialog, not the one stored in the file, is the one the global
        ' ends up holding.
        Assert.Equal("VK", gDataBaseName)
        Hide(Main)
    End Sub

    <Fact>
    Public Sub DateInput_IsCompletedAsTheFormsShowIt()
        Dim box As New TextBox With {.Text = "150124"}
        ' Six digits are read as day, month and two-digit year, then written with dots and a
        ' four-digit year.
        FormatInputDate(box)
        Assert.Equal("15.01.2024", box.Text)
        box.Text = "010799"
        ' The two-digit year 99 gives a year in the 1900s, while 24 above gave one in the 2000s.
        FormatInputDate(box)
        Assert.Equal("01.07.1999", box.Text)
        box.Text = "a1.0b7.2024"
        ' Letters are dropped while digits and dots keep their order, so the leading "a" and the
        ' inner "b" vanish.
        FiltrInputDate(box)
        Assert.Equal("1.07.2024", box.Text)
        ' The database form of a date: year, month and day with no separators, each part padded
        ' with zeros.
        Assert.Equal("20240105", FormatDateToSting(New Date(2024, 1, 5)))
    End Sub

End Class
