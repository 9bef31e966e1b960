<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPOGASHEN
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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

End Class
