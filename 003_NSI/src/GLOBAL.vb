''' <summary>
''' Holds application-wide state that the forms share: the active MDI child and the MDI form array,
''' per-vocabulary form counters, add-mode flags used while editing tables, and one shared
''' ProxyTuner instance. Callers set ProxyTuner's public fields first, and GetProxy then builds a
''' new WebProxy from them on each call.
''' </summary>
Module [GLOBAL]
    Public MDIArray As Array
    Public MDIActive As Form
    Public strLastMDIForm As String = ""

    Public Proxy As New ProxyTuner

    Public KTAMCount As Integer
    Public VALWCount As Integer

    Public OKSMTCount As Integer
    Public VALUTACount As Integer
    Public VIDOPCount As Integer  'Vocabulary count (Count of the vocabularies, which have the same form)
    Public CONFIRM_DOCCount As Integer
    Public VIDOBCount As Integer
    Public IZMEN_ZADOLCount As Integer
    Public VID_KONTRCount As Integer
    Public POGASHENCount As Integer
    Public LIBORCount As Integer
    Public BIKCount As Integer
    Public SWIFTCount As Integer
    Public VID_USLUGCount As Integer

    ' Переменные состояния во время работы с таблицей
    Public KtamAdd As Boolean
    Public ValwAdd As Boolean
    Public OKSMTAdd As Boolean
    Public VALUTAAdd As Boolean

    Public IsColForSeekSelected As Boolean = True

    Public Class ProxyTuner
        Enum ProxyType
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

        Public Function GetProxy() As System.Net.WebProxy
            ' When Type is WithoutProxy, or any value other than the two handled below, this bare
            ' WebProxy with no address is what gets returned.
            Dim proxy As System.Net.WebProxy = New System.Net.WebProxy()
            If Type = ProxyType.DefaultProxy Then
                proxy = Net.WebProxy.GetDefaultProxy()
            ElseIf Type = ProxyType.TunerProxy Then
                proxy = New Net.WebProxy(HTTP, Port)
            End If

            ' Credentials are set on whichever proxy was chosen, including the address-less one.
            ' When Authorization is False, the process's default credentials are used and User and
            ' Password are ignored.
            If Authorization = True Then
                Dim cre As Net.NetworkCredential = New Net.NetworkCredential(User, Password)
                proxy.Credentials = cre
            Else
                proxy.Credentials = Net.CredentialCache.DefaultCredentials
            End If

            Return proxy
        End Function
    End Class
End Module
