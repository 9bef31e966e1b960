Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FrmPOGASHEN
#Region "Windows Form Designer generated code "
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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmPOGASHEN))
		Me.GridPOGASHEN = New System.Windows.Forms.DataGrid
		CType(Me.GridPOGASHEN, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GridPOGASHEN
		'
		Me.GridPOGASHEN.CaptionVisible = False
		Me.GridPOGASHEN.DataMember = ""
		Me.GridPOGASHEN.Dock = System.Windows.Forms.DockStyle.Fill
		Me.GridPOGASHEN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
		Me.GridPOGASHEN.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.GridPOGASHEN.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.GridPOGASHEN.Location = New System.Drawing.Point(0, 0)
		Me.GridPOGASHEN.Name = "GridPOGASHEN"
		Me.GridPOGASHEN.ReadOnly = True
		Me.GridPOGASHEN.RowHeadersVisible = False
		Me.GridPOGASHEN.RowHeaderWidth = 0
		Me.GridPOGASHEN.Size = New System.Drawing.Size(573, 274)
		Me.GridPOGASHEN.TabIndex = 3
		'
		'FrmPOGASHEN
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(573, 274)
		Me.Controls.Add(Me.GridPOGASHEN)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "FrmPOGASHEN"
		Me.Tag = "FrmPOGASHEN"
		Me.Text = "Справочник кодов срока погашения суммы (не корректируется)"
		CType(Me.GridPOGASHEN, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents GridPOGASHEN As System.Windows.Forms.DataGrid
#End Region
End Class
