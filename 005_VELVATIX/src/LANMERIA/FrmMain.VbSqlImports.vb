Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Namespace VELVATIX
Partial Public Class FrmMain
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region

End Class
End Namespace
