Imports System.IO
Imports System.Reflection

''' <summary>
''' VELVATIX's reports (FrmReportViewer's Print_* routines) through the Crystal Reports stand-in
''' (stubs/CrystalDecisions): a report shows in the report window as its text listing, printing
''' writes that listing into the temp folder and exporting writes it to the file asked for.
''' The user is USER1 of db/00_base.sql, logged on as FrmPassword does, without its window.
''' </summary>
Public Class ReportsTests
    ''' <summary>
    ''' Shared, so the logon in the constructor runs once for the whole class even though xUnit
    ''' builds a new instance for every test.
    ''' </summary>
    Private Shared started As Boolean

    Public Sub New()
        If Not started Then
            ' The flag is set only after Logon returns, so if it throws, the next test's
            ' constructor tries again.
            Logon("USER1", "user1")
            started = True
        End If
    End Sub

    <Fact>
    Public Sub ListOfBanksMenuShowsTheBanksReport()
        Dim main As New VELVATIX.FrmMain
        ' The menu item is a non-public instance property of the form, so it is fetched by
        ' reflection from this instance and then clicked as the user would.
        Dim item As PropertyInfo = GetType(VELVATIX.FrmMain).GetProperty("MnuRep_ListBanks", BindingFlags.NonPublic Or BindingFlags.Instance)
        CType(item.GetValue(main), MenuItem).PerformClick()

        ' The Try closes the found window even when an assertion fails, so it does not linger into
        ' later tests.
        Dim window As Form = ReportWindow("Список Уполномоченных Банков")
        Try
            Dim shown As String = Find(Of Control)(window, "CrystalReportViewer3").Text
            Assert.StartsWith("Report: BANKS_REPORT.rpt", shown)
            ' The server name is read from the shared field gSQLServerName of GLOBAL (a null
            ' target, since the field is shared), so the expected text follows whatever server the
            ' settings gave.
            Assert.Contains("Database: VK on " & CStr(App.GetType("GLOBAL", True).GetField("gSQLServerName").GetValue(Nothing)) & " as USERSQL2", shown)
        Finally
            window.Close()
        End Try
    End Sub

    Private Shared Function CheckForm(toPrinter As Boolean) As VELVATIX.FrmCheck
        ' The Tag is the name the report listing is expected to start with (Check_117_1_3.rpt);
        ' the two dates come back as @D_BEGIN and @D_END.
        Dim check As New VELVATIX.FrmCheck With {.Tag = "Check_117_1_3"}
        check.Show()
        Find(Of TextBox)(check, "tbBEG").Text = "05.01.2024"
        Find(Of TextBox)(check, "tbEND").Text = "31.01.2024"
        ' The radio button picks window or printer output; the form is returned still open and the
        ' caller must close it.
        Find(Of RadioButton)(check, If(toPrinter, "RadioBtnPrintPrinter", "RadioBtnPrintWindow")).Checked = True
        Find(Of Button)(check, "btnPrint").PerformClick()
        Return check
    End Function

    <Fact>
    Public Sub CheckFormShowsTheReportWithThePeriodAndUser()
        Dim check As VELVATIX.FrmCheck = CheckForm(False)
        Dim window As Form = ReportWindow(check.Text)
        Try
            Dim shown As String = VELVATIX.FrmReportViewer.Viewer.Text
            ' The shared Viewer field must be the very control inside the window, not a copy.
            Assert.Same(Find(Of Control)(window, "CrystalReportViewer3"), VELVATIX.FrmReportViewer.Viewer)
            Assert.StartsWith("Report: Check_117_1_3.rpt", shown)
            Assert.Contains("@USER_ID = USER1", shown)
            ' Built with Convert.ToString, so the expected text follows the current culture's
            ' format for 5 January 2024, which was typed as 05.01.2024.
            Assert.Contains("@D_BEGIN = " & Convert.ToString(New Date(2024, 1, 5)), shown)
            Assert.Contains("@D_END = " & Convert.ToString(New Date(2024, 1, 31)), shown)
            Assert.Contains("@RESIDENT_ID = 0", shown)
            Assert.Contains("@PS_ID = 0", shown)
        Finally
            window.Close()
            check.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CheckFormPrintsTheListingIntoTheTempFolder()
        ' Listings already in the shared temp folder are remembered, so only the file this print
        ' creates is counted and Assert.Single is not upset by earlier runs.
        Dim before As New HashSet(Of String)(Directory.GetFiles(Path.GetTempPath(), "Check_117_1_3_*.prn.txt"))
        Dim check As VELVATIX.FrmCheck = CheckForm(True)
        check.Close()

        Dim printed As String() = Directory.GetFiles(Path.GetTempPath(), "Check_117_1_3_*.prn.txt").Where(Function(p) Not before.Contains(p)).ToArray()
        Assert.Single(printed)
        Dim listing As String = File.ReadAllText(printed(0))
        Assert.Contains("Printed: 1 copies, pages 1-9999", listing)
        Assert.Contains("@D_BEGIN = " & Convert.ToString(New Date(2024, 1, 5)), listing)
    End Sub

    <Fact>
    Public Sub StreamPrintOfCertificatesExportsTheListingFile()
        ' These shared fields are the routine's inputs and keep their values between tests, so
        ' each one is set here; the empty D_PRED_PO is expected back as (null).
        VELVATIX.FrmStreamPrintSPR_CONFIRM.RESIDENT_ID = 7
        VELVATIX.FrmStreamPrintSPR_CONFIRM.BANK_ID = 3
        VELVATIX.FrmStreamPrintSPR_CONFIRM.PS_ID = 0
        VELVATIX.FrmStreamPrintSPR_CONFIRM.D_PRED_C = "01.02.2024"
        VELVATIX.FrmStreamPrintSPR_CONFIRM.D_PRED_PO = ""
        VELVATIX.FrmStreamPrintSPR_CONFIRM.FileType = "DOC"
        VELVATIX.FrmStreamPrintSPR_CONFIRM.Path = Path.GetTempPath()
        VELVATIX.FrmStreamPrintSPR_CONFIRM.FileName = "СПД_ReportsTests.doc"
        VELVATIX.FrmReportViewer.blnPrint_Podpis_SPR_PD = False
        Dim file As String = Path.Combine(Path.GetTempPath(), "СПД_ReportsTests.doc")
        ' Removing the file first means a routine that writes nothing fails on the read below,
        ' instead of passing on a stale file.
        IO.File.Delete(file)

        VELVATIX.FrmReportViewer.Print_SPR_CONFIRM_STREAM(2, "P")

        Dim listing As String = IO.File.ReadAllText(file)
        Assert.StartsWith("Report: SPR_CONFIRM_STREAM_PORT.rpt", listing)
        Assert.Contains("@RESIDENT_ID = 7", listing)
        Assert.Contains("@BANK_ID = 3", listing)
        Assert.Contains("@D_PRED_C = " & CStr(New Date(2024, 2, 1)), listing)
        Assert.Contains("@D_PRED_PO = (null)", listing)
        Assert.Contains("@PRIZ_138 = 0", listing)
        Assert.Contains("Suppressed sections (index): 19", listing)
    End Sub
End Class
