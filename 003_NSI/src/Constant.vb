''' <summary>
''' Application-wide constants: the version strings, the role names used as string codes, and
''' integer codes for window states.
''' </summary>
Module constant
    Public Const gCurVersion As String = "ВК УВЭД версия 3.4.0"
    Public Const gCurVersionNumber As String = "3.4.0"
    Public Const gCRLF As String = vbCrLf

    Public Const gRoleADMIN As String = "ADMIN"
    Public Const gRoleUSER As String = "USER"
    Public Const gRoleWEB As String = "WEB"
    Public Const gRoleAUDIT As String = "AUDIT"

    ''' <summary>
    ''' gWinStateNothing is -1, so it lies outside the 0 to 3 range used by the other window-state
    ''' codes.
    ''' </summary>
    Public Const gWinStateNothing As Integer = -1
    Public Const gWinStateNormal As Integer = 0
    Public Const gWinStateMin As Integer = 1
    Public Const gWinStateMax As Integer = 2
    Public Const gWinStateHide As Integer = 3

End Module
