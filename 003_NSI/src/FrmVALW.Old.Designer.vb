Partial Class FrmVALW
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmVALW))
		Me.GridVALW = New System.Windows.Forms.DataGrid
		CType(Me.GridVALW, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GridVALW
		'
		Me.GridVALW.CaptionVisible = False
		Me.GridVALW.DataMember = ""
		Me.GridVALW.Dock = System.Windows.Forms.DockStyle.Fill
		Me.GridVALW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
		Me.GridVALW.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.GridVALW.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.GridVALW.Location = New System.Drawing.Point(0, 0)
		Me.GridVALW.Name = "GridVALW"
		Me.GridVALW.ReadOnly = True
		Me.GridVALW.Size = New System.Drawing.Size(528, 274)
		Me.GridVALW.TabIndex = 1
		'
		'FrmVALW
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(528, 274)
		Me.Controls.Add(Me.GridVALW)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "FrmVALW"
		Me.Tag = "FrmVALW"
		Me.Text = " Перечень валют"
		CType(Me.GridVALW, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
