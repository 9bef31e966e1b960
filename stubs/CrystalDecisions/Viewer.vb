' Stands in for CrystalDecisions.Windows.Forms of the Crystal Reports runtime: the report viewer
' control. It renders nothing; it shows the report's text listing (see Engine.vb), which is also
' its Text.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits System.Windows.Forms.UserControl

        Private ReadOnly mBox As New System.Windows.Forms.TextBox
        Private mReportSource As Object
        Private mSelectionFormula As String = ""

        Public Sub New()
            mBox.Multiline = True
            mBox.ReadOnly = True
            mBox.WordWrap = False
            mBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
            mBox.Dock = System.Windows.Forms.DockStyle.Fill
            Controls.Add(mBox)
        End Sub

        Public Property ActiveViewIndex As Integer
        ''' <summary>
        ''' These flags are only stored and change nothing on screen, whereas in the Crystal viewer
        ''' they show or hide its group tree and toolbar buttons.
        ''' </summary>
        Public Property DisplayGroupTree As Boolean = True
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True
        Public Property ShowTextSearchButton As Boolean = True

        ''' <summary>Record filter for the report shown; the report's own formula when empty.</summary>
        Public Property SelectionFormula As String
            Get
                Return mSelectionFormula
            End Get
            Set(ByVal value As String)
                mSelectionFormula = If(value, "")
                ShowReport()
            End Set
        End Property

        Public Property ReportSource As Object
            Get
                Return mReportSource
            End Get
            Set(ByVal value As Object)
                mReportSource = value
                ShowReport()
            End Set
        End Property

        Private Sub ShowReport()
            Dim report As ReportDocument = TryCast(mReportSource, ReportDocument)
            If report Is Nothing Then
                Text = ""
            ElseIf mSelectionFormula.Length > 0 Then
                Text = report.Listing(mSelectionFormula)
            Else
                Text = report.Listing(report.RecordSelectionFormula)
            End If
            mBox.Text = Text
        End Sub
    End Class

End Namespace
