Option Strict Off
Option Explicit On

Partial Public Class FrmMsg
    Inherits System.Windows.Forms.Form
    Public Shared ProgressBar1_ As System.Windows.Forms.ProgressBar

#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents gbGauge As System.Windows.Forms.GroupBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
     <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
         Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmMsg))
         Me.Label1 = New System.Windows.Forms.Label
         Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
         Me.gbGauge = New System.Windows.Forms.GroupBox
         Me.gbGauge.SuspendLayout()
         Me.SuspendLayout()
         '
         'Label1
         '
         Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
         Me.Label1.Location = New System.Drawing.Point(8, 8)
         Me.Label1.Name = "Label1"
         Me.Label1.Size = New System.Drawing.Size(384, 23)
         Me.Label1.TabIndex = 0
         Me.Label1.Text = "Ждите. Идёт подключение источников информации..."
         Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
         '
         'ProgressBar1
         '
         Me.ProgressBar1.Location = New System.Drawing.Point(8, 17)
         Me.ProgressBar1.Name = "ProgressBar1"
         Me.ProgressBar1.Size = New System.Drawing.Size(384, 20)
         Me.ProgressBar1.TabIndex = 1
         '
         'gbGauge
         '
         Me.gbGauge.Controls.Add(Me.ProgressBar1)
         Me.gbGauge.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
         Me.gbGauge.ForeColor = System.Drawing.SystemColors.ControlText
         Me.gbGauge.Location = New System.Drawing.Point(8, 32)
         Me.gbGauge.Name = "gbGauge"
         Me.gbGauge.RightToLeft = System.Windows.Forms.RightToLeft.No
         Me.gbGauge.Size = New System.Drawing.Size(402, 48)
         Me.gbGauge.TabIndex = 16
         Me.gbGauge.TabStop = False
         '
         'FrmMsg
         '
         Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
         Me.AutoScroll = True
         Me.ClientSize = New System.Drawing.Size(418, 86)
         Me.Controls.Add(Me.gbGauge)
         Me.Controls.Add(Me.Label1)
         Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
         Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
         Me.MaximizeBox = False
         Me.MinimizeBox = False
         Me.Name = "FrmMsg"
         Me.ShowInTaskbar = False
         Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
         Me.TopMost = True
         Me.gbGauge.ResumeLayout(False)
         Me.ResumeLayout(False)

     End Sub
#End Region
End Class
