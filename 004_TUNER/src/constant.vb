' Declares project-wide constants: the version string, a line-break alias and the user role names.
' The role names are plain strings like those CheckSecurity copies from the ROLE column into
' gUserRole. gChkType sits among them but is a writable, initially empty variable.
Option Strict Off
Option Explicit On
Module constant
    '==============================================================
    'Основные сделки ID_CONTRACT=1
    Public gChkType As String = ""
    '==============================================================
    '==============================================================
    'Разработка
    Public Const gCurVersionNumber As String = "3.4.0"
    '--------------------------------------------------------------
    '==============================================================
    'Общие константы
    '--------------------------------------------------------------
    Public Const gCRLF As String = vbCrLf 'Возврат каретки
    '--------------------------------------------------------------
    '==============================================================
    Public Const gRoleADMIN As String = "ADMIN"
    Public Const gRoleAUTOR As String = "AUTOR"
    Public Const gRoleUSER As String = "USER"
    Public Const gRoleAUDIT As String = "AUDIT"
    Public Const gRoleWEB As String = "WEB"
    '==============================================================

End Module
