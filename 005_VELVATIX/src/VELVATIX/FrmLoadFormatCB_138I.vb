' Declares a Windows Forms dialog's per-instance state (a dataset, integer identifiers, string
' settings and file names, running counters, and a file stream with its writer), along with its
' constructor and disposal override.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports VELVATIX.CF

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB_138I
    Inherits System.Windows.Forms.Form

    Private DS_Residents As New DataSet
    Private RESIDENT_ID As Integer
    Private BANK_ID As Integer
    Private RegNum_Bank As String = ""
    Private PS_Type As String = ""

    Private VBK_Type As String = ""
    Private strProtokolFileName As String = ""
    Private strXmlFileName As String = ""
    Private strXMLFileNameWithPath As String = ""
    ''' <summary>
    ''' All four counters start at zero on each new form instance.
    ''' </summary>
    Private schetAll As Integer = 0
    Private schetOk As Integer = 0
    Private schetBad As Integer = 0
    Private schetErrorsForOneFile As Integer = 0
    Private fsw As System.IO.FileStream
    Private sw As System.IO.StreamWriter

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container can be Nothing, so it is disposed only when disposing is True
        ' and it exists; the base Dispose call runs either way.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
