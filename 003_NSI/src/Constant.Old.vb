''' <summary>
''' Holds global constants: version strings, role name strings and integer window-state codes.
''' </summary>
Module constant

    'Версии
    Public Const gCurVersion As String = "ВК УВЭД версия 2.3.0" 'Можно показать пользователям
    ''' <summary>
    ''' Bare version number, kept apart from the display string above.
    ''' </summary>
    Public Const gCurVersionNumber As String = "2.3.0" 'Для работы
    Public Const gCRLF As String = vbCrLf

    'Роли
    Public Const gRoleADMIN As String = "ADMIN"
    Public Const gRoleUSER As String = "USER"
    Public Const gRoleWEB As String = "WEB"
    Public Const gRoleAUDIT As String = "AUDIT"


    'Состояние окна
    Public Const gWinStateNothing As Integer = -1
    Public Const gWinStateNormal As Integer = 0
    Public Const gWinStateMin As Integer = 1
    Public Const gWinStateMax As Integer = 2
    Public Const gWinStateHide As Integer = 3

End Module
