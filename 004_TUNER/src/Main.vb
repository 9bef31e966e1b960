
''' <summary>
''' Start of TUNING.exe (started by the main program as "TUNING.exe user password"): the settings file names as
''' the main program's FrmPassword_Load sets them, the user and password from the command line, AppMain (which
''' lets only the role USER in), the message loop.
''' </summary>
Module Startup

    Public Sub Main()
        Dim args() As String = Environment.GetCommandLineArgs()
        gAppSELNEZOPath = Application.StartupPath
        gCCFEAINIFileName = WindowsDirectory() & "\SELNEZO.INI"
        gCCFEASETFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\SELNEZO.SET"
        If args.Length >= 2 Then gAppUserName = args(1).Trim
        If args.Length >= 3 Then gAppUserPassword = args(2).Trim
        AppMain()
        Application.Run()
    End Sub

End Module
