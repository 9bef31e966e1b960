Option Strict Off
Option Explicit On
Namespace LANMERIA
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

#End Region
End Class
End Namespace
