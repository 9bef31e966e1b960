' Holds application-wide values: role names, window-state codes, fixed strings, default timeouts,
' and threshold dates kept as text. All are constants except gChkType and gChkDemoDate, which are
' plain fields that any code can change at run time.
Namespace VELVATIX
Module constant
    Public gChkType As String = ""
    Public Const gAppName As String = "VK"
    Public Const gGrid As String = "GRID"
    Public Const gCurVersion As String = "ВК УВЭД версия 3.4.0"
    Public Const gCurVersionNumber As String = "3.4.0"
    ''' <summary>
    ''' Carriage return followed by line feed, built from character codes.
    ''' </summary>
    Public Const gCRLF As String = Chr(13) + Chr(10)
    Public Const gTAB As String = Chr(9)
    Public Const gRoleADMIN As String = "ADMIN"
    Public Const gRoleAUTOR As String = "AUTOR"
    Public Const gRoleUSER As String = "USER"
    Public Const gRoleWEB As String = "WEB"
    Public Const gRoleAUDIT As String = "AUDIT"
    ''' <summary>
    ''' Window-state codes run from -1 through 4 and are compared as plain integers.
    ''' </summary>
    Public Const gWinStateNothing As Integer = -1
    Public Const gWinStateNormal As Integer = 0
    Public Const gWinStateMin As Integer = 1
    Public Const gWinStateMax As Integer = 2
    Public Const gWinStateHide As Integer = 3
    Public Const gWinStateHideFromMin As Integer = 4
    Public Const gLenStr As String = "&&&"
    Public Const gDateChangeCurControl As String = "28.10.2008"
    Public Const gDate2557U As String = "27.02.2011"
    Public gChkDemoDate As String = "01.03.2009"
    Public Const gKorSpr As String = "  (с признаком корректировки)"
    Public Const gDefaultConnectTimeout As Integer = 120
    Public Const gDefaultCommandTimeout As Integer = 300
    Public Const gFormatVK_UVED_FileName As String = "Scheme.fvu"
    Public Const gDate138I As String = "01.10.2012"
    ''' <summary>
    ''' Kept by hand as the day before gDate138I; changing one requires changing the other.
    ''' </summary>
    Public Const gDate138I_MinusOneDay As String = "30.09.2012"
End Module
End Namespace
