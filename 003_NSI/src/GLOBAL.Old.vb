' Holds state that the whole application shares: references to MDI child forms, per-reference row
' counts that forms set after filling their grids and read for status text, add-mode flags, and
' the Tag of the last activated form. A ProxyTuner instance stores proxy settings and builds a
' WebProxy from them.
Imports System.Windows.Forms.Form
Imports System.Data.SqlClient
Imports System.Net

Module [GLOBAL]
    Public MDIArray As System.Array
    Public MDIActive As System.Windows.Forms.Form

    ''' <summary>
    ''' Each reference form writes its count after loading its grid and reads it back to build the
    ''' "current / total" status text.
    ''' </summary>
    Public KTAMCount As Integer
    Public VALWCount As Integer
    Public OKSMTCount As Integer
    Public VALUTACount As Integer
    Public VIDOPCount As Integer
    Public CONFIRM_DOCCount As Integer
    Public VIDOBCount As Integer
    Public IZMEN_ZADOLCount As Integer
    Public VID_KONTRCount As Integer
    Public POGASHENCount As Integer
    Public LIBORCount As Integer
    Public BIKCount As Integer
    Public SWIFTCount As Integer
    Public VID_USLUGCount As Integer

    Public KtamAdd As Boolean
    Public ValwAdd As Boolean
    Public OKSMTAdd As Boolean
    Public VALUTAAdd As Boolean
    Public IsColForSeekSelected As Boolean = True
    ''' <summary>
    ''' Starting as an empty string lets forms call Trim and ToUpper on it before any form has been
    ''' activated.
    ''' </summary>
    Public strLastMDIForm As String = ""

    Public Class ProxyTuner

        Public Enum ProxyType
            WithoutProxy = 0
            DefaultProxy = 1
            TunerProxy = 2
        End Enum
        Public Type As ProxyType
        Public HTTP As String
        Public Port As Integer
        Public Authorization As Boolean
        Public User As String
        Public Password As String
        ''' <summary>
        ''' WithoutProxy keeps the parameterless WebProxy, which has no address. DefaultProxy takes
        ''' the system settings, and TunerProxy builds a proxy from HTTP and Port. The chosen proxy
        ''' then gets either the User and Password credentials or the process's default credentials.
        ''' </summary>
        Public Function GetProxy() As System.Net.WebProxy
            Dim _proxy As WebProxy = New WebProxy


            If Type = ProxyType.DefaultProxy Then
                _proxy = WebProxy.GetDefaultProxy()
            ElseIf Type = ProxyType.TunerProxy Then
                _proxy = New WebProxy(HTTP, Port)
            End If


            If Authorization Then
                Dim cr As NetworkCredential = New NetworkCredential(User, Password)
                _proxy.Credentials = cr
            Else
                _proxy.Credentials = CredentialCache.DefaultCredentials
            End If
            Return _proxy
        End Function
    End Class

    ''' <summary>
    ''' A single shared instance, and its fields have to be set before GetProxy is called.
    ''' </summary>
    Public Proxy As ProxyTuner = New ProxyTuner

End Module
