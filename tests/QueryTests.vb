Imports System.IO
Imports System.Text.RegularExpressions
Imports Query

''' <summary>
''' Query.exe (002_Query), the query generator: its jobs through its own forms (frmQuery's three steps, FrmTuning,
''' FrmMain) against the SQL Server stand-in, the views of db/40_query.sql and the Excel stand-in. The user is
''' USER1 of db/00_base.sql; the settings file SELNEZO.SET and the saved queries live in a folder of their own.
''' </summary>
Public Class QueryTests
    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "QueryTests")
    Private Shared started As Boolean

    Public Sub New()
        If Not started Then
            ' As Startup.Main and AppMain do, without the main window.
            Directory.CreateDirectory(Folder)
            Common.gAppSELNEZOPath = Folder
            Common.gCCFEAINIFileName = INIFILES.WindowsDirectory() & "\SELNEZO.INI"
            Common.gCCFEASETFileName = Folder & "\SELNEZO.SET"
            INIFILES.SetPrivateIni("PATHWORKDIR", "PathQuery", Folder, Common.gCCFEASETFileName)
            Common.gAppUserName = "USER1" : Common.gAppUserPassword = "user1"
            Assert.Equal(0, Common.ReadCCFEAINI())
            Assert.Equal(0, Common.ReadCCFEASET())
            Assert.Equal(0, Common.CheckSecurity())
            Common.MakeConnectionString()
            started = True
        End If
        Common.gPreviewEnabled = 1 : Common.gMaxCount = 0 : Common.gQueryFileName = ""
        [GLOBAL].blnFlagNewQuery = True
    End Sub

    ' ---- steps as the user takes them ----

    Private Shared Function OpenQueryForm() As frmQuery
        Dim f As New frmQuery
        f.Show()
        Return f
    End Function

    ' Step 1: the view is opened in the tree, each column selected and moved with the ">" button.
    Private Shared Sub PickColumns(f As frmQuery, view As String, ParamArray columns() As String)
        Dim viewNode As TreeNode = f.TWTables.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = view)
        viewNode.Expand()
        For Each column As String In columns
            f.TWTables.SelectedNode = viewNode.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = column)
            f.btnRight.PerformClick()
        Next
    End Sub

    ' Step 2: a condition on a column: the first one fills the empty row, later ones come from "Добавить условие".
    Private Shared Sub AddCondition(f As frmQuery, column As String, operation As String, value As String, Optional orLink As Boolean = False)
        If f.ListColumnsPanel2.SelectedItem Is Nothing OrElse CStr(f.ListColumnsPanel2.SelectedItem) <> column Then
            f.ListColumnsPanel2.SelectedIndex = f.ListColumnsPanel2.Items.IndexOf(column)
        Else
            f.btnAddCondition.PerformClick()
        End If
        Dim rows As Control.ControlCollection = f.PanelPanel2.Controls
        Dim last As Integer = rows.Count - 3
        If orLink Then CType(rows(last).Controls(1), RadioButton).Checked = True
        CType(rows(last + 1), ComboBox).SelectedItem = operation
        rows(last + 2).Text = value
    End Sub

    ' Step 3 "Показать": the rows go to the Excel stand-in's workbook, saved beside the queries.
    Private Shared Function Export(f As frmQuery) As String()
        Dim workbook As String = Path.Combine(Folder, "Безымянный.xls")
        File.Delete(workbook)
        Using answer As New DialogAnswer(DialogResult.OK)
            f.btnOpenInExcel.PerformClick()
            Assert.StartsWith("Создан файл: ", answer.Texts.Single())
        End Using
        Return File.ReadAllLines(workbook)
    End Function

    Private Shared Function Sql(text As String) As String
        Return Regex.Replace(text, "\s+", " ").Trim()
    End Function

    ' Answers the save dialog as the user does: types the file's path and presses Save.
    Private Shared Function SaveDialogTo(fileName As String) As Action(Of Form)
        Return Sub(dialog As Form)
                   Dim all As New List(Of Control)
                   Dim walk As Action(Of Control) = Sub(c As Control)
                                                        all.Add(c)
                                                        For Each child As Control In c.Controls : walk(child) : Next
                                                    End Sub
                   walk(dialog)
                   all.OfType(Of ComboBox)().First(Function(c) c.Text.EndsWith(".QDF")).Text = fileName
                   all.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
               End Sub
    End Function

    ' ---- the jobs ----

    <Fact>
    Public Sub BuildsQueryFromViewColumnsConditionsAndSort()
        Dim f As frmQuery = OpenQueryForm()
        PickColumns(f, "КУРСЫ ВАЛЮТ", "Буквенный код", "Дата", "Курс")
        f.btnNextPanel1.PerformClick()
        AddCondition(f, "Буквенный код", "Равно", "USD")
        AddCondition(f, "Буквенный код", "Равно", "EUR", orLink:=True)
        AddCondition(f, "Курс", "Больше", "90")
        f.btnNextPanel2.PerformClick()
        Assert.Equal("SELECT [КУРСЫ ВАЛЮТ].[Буквенный код], [КУРСЫ ВАЛЮТ].[Дата], [КУРСЫ ВАЛЮТ].[Курс] FROM [КУРСЫ ВАЛЮТ] (NOLOCK) WHERE " &
                     "( [КУРСЫ ВАЛЮТ].[Буквенный код] = 'USD' OR [КУРСЫ ВАЛЮТ].[Буквенный код] = 'EUR' ) AND ( [КУРСЫ ВАЛЮТ].[Курс] > 90 )", Sql(f.Query2))
        f.cmbOrder1.SelectedItem = "Курс"
        f.rbDESC1.Checked = True
        Dim lines() As String = Export(f)
        f.Close()
        Assert.Equal("Буквенный код" & vbTab & "Дата" & vbTab & "Курс", lines(0))
        ' The rows of db/30_nsi.sql (other tests may add rates): USD or EUR, above 90, the highest first.
        Dim rates = lines.Skip(1).Select(Function(l) l.Split(CChar(vbTab))).
            Select(Function(c) New With {.Code = c(0), .Rate = Decimal.Parse(c(2).Replace(",", "."), Globalization.CultureInfo.InvariantCulture)}).ToList()
        Assert.True(rates.Count >= 3)
        Assert.All(rates, Sub(r) Assert.True((r.Code = "USD" OrElse r.Code = "EUR") AndAlso r.Rate > 90))
        Assert.Equal(rates.Select(Function(r) r.Rate).OrderByDescending(Function(r) r), rates.Select(Function(r) r.Rate))
    End Sub

    <Fact>
    Public Sub RunsQueryOnUsersOwnRowsAndExportsThem()
        Dim f As frmQuery = OpenQueryForm()
        PickColumns(f, "УЧАСТНИКИ ВЭД", "Пользователь", "Код", "ИНН")
        f.btnNextPanel1.PerformClick()
        f.btnNextPanel2.PerformClick()
        Assert.EndsWith("WHERE [УЧАСТНИКИ ВЭД].[Пользователь] = 'USER1'", Sql(f.Query2))
        f.cmbOrder1.SelectedItem = "Код"
        Dim lines() As String = Export(f)
        f.Close()
        ' The view holds the participants of all three users; USER1 gets only his own.
        Assert.Equal("Пользователь" & vbTab & "Код" & vbTab & "ИНН", lines(0))
        Assert.All(lines.Skip(1), Sub(l) Assert.StartsWith("USER1" & vbTab, l))
        Assert.Equal({"USER1" & vbTab & "1" & vbTab & "5036000001", "USER1" & vbTab & "2" & vbTab & "770000000012"}, lines.Skip(1).Take(2))
    End Sub

    <Fact>
    Public Sub EventJournalGetsNoUserCondition()
        Dim f As frmQuery = OpenQueryForm()
        PickColumns(f, "ЖУРНАЛ СОБЫТИЙ", "Событие")
        f.btnNextPanel1.PerformClick()
        f.btnNextPanel2.PerformClick()
        f.Close()
        Assert.Equal("SELECT [ЖУРНАЛ СОБЫТИЙ].[Событие] FROM [ЖУРНАЛ СОБЫТИЙ] (NOLOCK)", Sql(f.Query2))
    End Sub

    <Fact>
    Public Sub PreviewShowsDistinctValuesUpToMaxCount()
        Common.gMaxCount = 4
        Dim f As frmQuery = OpenQueryForm()
        Dim view As TreeNode = f.TWTables.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "КУРСЫ ВАЛЮТ")
        view.Expand()
        f.TWTables.SelectedNode = view.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Курс")
        f.btnLookData.PerformClick()
        Dim limited As Integer = f.ListData.Items.Count
        Common.gMaxCount = 0
        f.btnLookData.PerformClick()
        f.Close()
        Assert.Equal(4, limited)
        Assert.True(f.ListData.Items.Count > 4)
    End Sub

    <Fact>
    Public Sub SavesQueryAndSavesAsThenOpensAndReplaysIt()
        Dim first As String = Path.Combine(Folder, "Курсы.QDF"), second As String = Path.Combine(Folder, "Курсы 2.QDF")
        File.Delete(first) : File.Delete(second)
        Dim f As frmQuery = OpenQueryForm()
        PickColumns(f, "КУРСЫ ВАЛЮТ", "Валюта", "Курс")
        f.btnNextPanel1.PerformClick()
        AddCondition(f, "Буквенный код", "Равно", "USD")
        f.btnNextPanel2.PerformClick()
        f.cmbOrder1.SelectedItem = "Курс"
        Using answer As New DialogAnswer(SaveDialogTo(first), DialogResult.OK)
            f.btnSaveOtchet.PerformClick()             ' a new query: "Сохранить" asks for the name
        End Using
        f.rbDESC1.Checked = True
        Using answer As New DialogAnswer(DialogResult.OK)
            f.btnSaveOtchet.PerformClick()             ' now saved in place
            Assert.Equal({"Описание запроса сохранено в файле " & vbCrLf & first}, answer.Texts)
        End Using
        Using answer As New DialogAnswer(SaveDialogTo(second), DialogResult.OK)
            f.btnSaveQueryAs.PerformClick()
        End Using
        f.Close()
        Assert.Equal("DESC", INIFILES.GetPrivateIni("Order Columns", "OrderType1", first))
        Assert.Equal("USD", INIFILES.GetPrivateIni("Logical Condition", "ConditionValue1_1", second))

        ' Opened as "Открыть сохранённый запрос" does: the form replays the steps from the file.
        [GLOBAL].blnFlagNewQuery = False
        Common.gQueryFileName = second
        Dim g As frmQuery = OpenQueryForm()
        Assert.Equal({"Валюта", "Курс"}, g.ListColumnsPanel1.Items.Cast(Of String)().ToArray())
        g.btnNextPanel1.PerformClick()
        g.btnNextPanel2.PerformClick()
        Assert.Equal("Курс", g.cmbOrder1.Text)
        Assert.True(g.rbDESC1.Checked)
        Assert.Contains("WHERE ( [КУРСЫ ВАЛЮТ].[Буквенный код] = 'USD' )", Sql(g.Query2))
        g.Close()
    End Sub

    <Fact>
    Public Sub SettingsAreWrittenToSetFileAndReadAtStart()
        Dim t As New FrmTuning
        t.Show()
        t.ChkMaxCount.Checked = True
        t.UpDownMaxCount.Text = "25"
        Using answer As New DialogAnswer(DialogResult.OK)
            t.BtnSaveAndExit.PerformClick()
            Assert.Equal({"Настройки сохранены."}, answer.Texts)
        End Using
        t.Close()
        Assert.Equal("25", INIFILES.GetPrivateIni("REPORTS", "MaxCount", Common.gCCFEASETFileName))
        Common.gMaxCount = 0 : Common.gPreviewEnabled = 0
        Common.ReadCCFEASET()
        Assert.Equal(25, Common.gMaxCount)
        Assert.Equal(1, Common.gPreviewEnabled)
    End Sub

    <Fact>
    Public Sub AboutOpensFromMenu()
        Dim m As New FrmMain
        Using answer As New DialogAnswer(DialogResult.OK)
            m.MnuAbout.PerformClick()
            Assert.Equal({"О программе"}, answer.Texts)
        End Using
        m.Dispose()
    End Sub

    ''' <summary>
    ''' Leaving the program ends the process (VB End), so the exit runs in a second test runner started on this test
    ''' alone; this one checks what it left in SELNEZO.SET and that the next start reads it.
    ''' </summary>
    <Fact>
    Public Sub ExitSavesWindowGeometry()
        If Environment.GetEnvironmentVariable("QUERY_TESTS_EXIT") = "1" Then
            Dim m As New FrmMain
            m.Show()
            m.SetBounds(30, 40, 820, 610)
            Using New DialogAnswer(DialogResult.OK)
                m.MnuExit.PerformClick()
            End Using
            Return
        End If
        INIFILES.SetPrivateIni("REPORTS", "StartWight", "", Common.gCCFEASETFileName)
        Dim start As New ProcessStartInfo("mono", """" & Environment.GetCommandLineArgs()(0) & """ """ & GetType(QueryTests).Assembly.Location &
                                          """ -noshadow -method " & GetType(QueryTests).FullName & ".ExitSavesWindowGeometry") With {.UseShellExecute = False}
        start.EnvironmentVariables("QUERY_TESTS_EXIT") = "1"
        Using child As Process = Process.Start(start)
            Assert.True(child.WaitForExit(120000))
            Assert.Equal(0, child.ExitCode)
        End Using
        Common.ReadCCFEASET()
        Assert.Equal({"820", "610", "40", "30", "1"}, {[GLOBAL].sStartWight, [GLOBAL].sStartHeight, [GLOBAL].s_Top, [GLOBAL].s_Left, [GLOBAL].s_WinStatus})
    End Sub

    ' ---- error paths and rules ----

    <Fact>
    Public Sub NextStaysOffUntilAColumnOfAViewIsChosen()
        Dim f As frmQuery = OpenQueryForm()
        Assert.False(f.btnNextPanel1.Enabled)
        f.TWTables.SelectedNode = f.TWTables.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "КУРСЫ ВАЛЮТ")
        Dim moveOn As Boolean = f.btnRight.Enabled
        f.Close()
        Assert.False(moveOn)
        Assert.False(f.btnNextPanel1.Enabled)
    End Sub

    ' ">>" on a column of the last view: its columns all move and the tree is left with no node selected.
    <Fact>
    Public Sub AllColumnsOfTheLastViewAreMoved()
        Dim f As frmQuery = OpenQueryForm()
        Dim view As TreeNode = f.TWTables.Nodes(f.TWTables.Nodes.Count - 1)
        view.Expand()
        Dim columns() As String = view.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
        f.TWTables.SelectedNode = view.Nodes(0)
        f.btnRightAll.PerformClick()
        Dim moved() As String = f.ListColumnsPanel1.Items.Cast(Of String)().ToArray()
        Dim nextOn As Boolean = f.btnNextPanel1.Enabled
        f.Close()
        Assert.Equal(columns, moved)
        Assert.True(nextOn)
    End Sub

    ' A column whose first condition row is left without an operation keeps its later conditions when another column is chosen.
    <Fact>
    Public Sub ConditionsAfterABlankFirstRowAreKept()
        Dim f As frmQuery = OpenQueryForm()
        PickColumns(f, "КУРСЫ ВАЛЮТ", "Буквенный код", "Курс")
        f.btnNextPanel1.PerformClick()
        AddCondition(f, "Буквенный код", " ", "")
        AddCondition(f, "Буквенный код", "Равно", "USD")
        AddCondition(f, "Курс", "Больше", "90")
        f.btnNextPanel2.PerformClick()
        f.Close()
        Assert.Equal("SELECT [КУРСЫ ВАЛЮТ].[Буквенный код], [КУРСЫ ВАЛЮТ].[Курс] FROM [КУРСЫ ВАЛЮТ] (NOLOCK) WHERE " &
                     "( [КУРСЫ ВАЛЮТ].[Буквенный код] = 'USD' ) AND ( [КУРСЫ ВАЛЮТ].[Курс] > 90 )", Sql(f.Query2))
    End Sub

    <Fact>
    Public Sub ConditionWithoutValueIsLeftOut()
        Dim f As frmQuery = OpenQueryForm()
        PickColumns(f, "КУРСЫ ВАЛЮТ", "Валюта")
        f.btnNextPanel1.PerformClick()
        AddCondition(f, "Валюта", "Равно", "")
        f.btnNextPanel2.PerformClick()
        f.Close()
        Assert.Equal("SELECT [КУРСЫ ВАЛЮТ].[Валюта] FROM [КУРСЫ ВАЛЮТ] (NOLOCK)", Sql(f.Query2))
    End Sub

    <Fact>
    Public Sub DateConditionIsTypedAsDigitsAndSentAsYyyyMMdd()
        Dim box As New ComboBox With {.Text = "090124"}
        Common.FormatInputDate_cb(box)
        Assert.Equal("09.01.2024", box.Text)
        Assert.Equal("'20240109'", Common.FormatDateForSQL(box.Text).Trim())
    End Sub
End Class
