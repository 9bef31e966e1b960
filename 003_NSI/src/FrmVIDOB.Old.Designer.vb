Partial Class FrmVIDOB
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmVIDOB))
        Me.GridVIDOB = New System.Windows.Forms.DataGrid()
        CType(Me.GridVIDOB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridVIDOB
        '
        Me.GridVIDOB.CaptionVisible = False
        Me.GridVIDOB.DataMember = ""
        Me.GridVIDOB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridVIDOB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridVIDOB.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridVIDOB.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridVIDOB.Location = New System.Drawing.Point(0, 0)
        Me.GridVIDOB.Name = "GridVIDOB"
        Me.GridVIDOB.ReadOnly = True
        Me.GridVIDOB.RowHeadersVisible = False
        Me.GridVIDOB.RowHeaderWidth = 0
        Me.GridVIDOB.Size = New System.Drawing.Size(527, 274)
        Me.GridVIDOB.TabIndex = 2
        '
        'FrmVIDOB
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(527, 274)
        Me.Controls.Add(Me.GridVIDOB)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmVIDOB"
        Me.Tag = "FrmVIDOB"
        Me.Text = "Справочник видов обеспечения (не корректируется)"
        CType(Me.GridVIDOB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
