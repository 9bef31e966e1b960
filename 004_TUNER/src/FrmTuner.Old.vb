Partial Public Class FrmTuner
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Controls do not exist until InitializeComponent has run, so any code that touches them must
    ''' follow that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose; when the finalizer calls
        ' this with disposing False, they must not be touched.
        If disposing Then
            ' components stays Nothing unless InitializeComponent assigns it, so this check
            ' prevents a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call always runs, even when disposing is False, so the window handle and child
        ' controls are released in both paths.
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
