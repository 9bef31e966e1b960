Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System.Data.OleDb


Namespace VELVATIX
Partial Public Class FrmMain
    Inherits System.Windows.Forms.Form

#Region " Код, автоматически создаваемый конструктором форм Windows "

#End Region

End Class
End Namespace
