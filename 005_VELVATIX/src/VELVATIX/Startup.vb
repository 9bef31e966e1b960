Namespace VELVATIX
''' <summary>
''' Start of the main program: the login window FrmPassword (its Load sets the settings file names),
''' which hands on to FormZastavka2, VK.AppMain and FrmMain. The message loop runs while FrmPassword
''' stands (hidden after the login); FrmMain ends the program through SaveAndExit.
''' </summary>
Module Startup

    Public Sub Main()
        Application.Run(New FrmPassword)
    End Sub

End Module
End Namespace
