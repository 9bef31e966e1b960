''' <summary>
''' Start of Query.exe (started as "Query.exe user password"): the settings file names as the main
''' program's FrmPassword_Load sets them, the user from the command line, AppMain, the message loop.
''' </summary>
Module Startup

    Public Sub Main()
        gAppSELNEZOPath = Application.StartupPath
        gCCFEAINIFileName = WindowsDirectory() & "\SELNEZO.INI"
        gCCFEASETFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\SELNEZO.SET"
        GetCommandLineArgs(gAppUserName, gAppUserPassword, gDataBaseName)
        AppMain()
        Application.Run()
    End Sub

End Module
