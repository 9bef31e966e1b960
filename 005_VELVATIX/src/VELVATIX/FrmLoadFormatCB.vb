' Declares the fields and the setup and teardown of a Windows form. The constructor builds the
' form's controls through InitializeComponent, and Dispose releases the components container
' before the base form cleans up.
Imports System.IO
Imports System.Data.OleDb
Imports VELVATIX.EgovBFBClass
Imports System.Windows.Forms

Namespace VELVATIX
Partial Public Class FrmLoadFormatCB
    Inherits System.Windows.Forms.Form

    Private DS_Residents As New System.Data.DataSet
    Private RESIDENT_ID As Integer
    Private BANK_ID As Integer
    Private RegNum_Bank As String = ""
    Private PS_Type As String = ""
    Private VBK_Type As String = ""
    Private strProtokolFileName As String = ""
    Private strXmlFileName As String = ""
    Private strXMLFileNameWithPath As String = ""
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
        ' The components container is released only on an explicit dispose, not during
        ' finalization, and only when a container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's cleanup runs in both cases.
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
