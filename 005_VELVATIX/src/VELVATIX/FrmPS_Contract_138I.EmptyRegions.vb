Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.Sql
Imports System.Data.SqlClient
Namespace VELVATIX
Partial Public Class FrmPS_Contract_138I
    Inherits System.Windows.Forms.Form
#Region " Windows " 'Код формы

#Region " Код, автоматически созданный конструктором форм Windows "
#End Region

#End Region

End Class
End Namespace
