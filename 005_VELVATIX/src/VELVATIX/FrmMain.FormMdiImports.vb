Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

Imports VELVATIX.FormMDI


Namespace VELVATIX
Partial Public Class FrmMain
	Inherits System.Windows.Forms.Form
End Class
End Namespace
