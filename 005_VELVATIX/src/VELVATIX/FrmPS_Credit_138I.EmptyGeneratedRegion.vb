Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmPS_Credit_138I
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "


#End Region
End Class
End Namespace
