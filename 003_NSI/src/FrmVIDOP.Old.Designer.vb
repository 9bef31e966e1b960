Partial Class FrmVIDOP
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmVIDOP))
        Me.GridVIDOP = New System.Windows.Forms.DataGrid()
        CType(Me.GridVIDOP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridVIDOP
        '
        Me.GridVIDOP.CaptionVisible = False
        Me.GridVIDOP.DataMember = ""
        Me.GridVIDOP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridVIDOP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridVIDOP.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 25.27!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridVIDOP.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridVIDOP.Location = New System.Drawing.Point(0, 0)
        Me.GridVIDOP.Name = "GridVIDOP"
        Me.GridVIDOP.ReadOnly = True
        Me.GridVIDOP.RowHeadersVisible = False
        Me.GridVIDOP.RowHeaderWidth = 0
        Me.GridVIDOP.Size = New System.Drawing.Size(760, 274)
        Me.GridVIDOP.TabIndex = 1
        '
        'FrmVIDOP
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(760, 274)
        Me.Controls.Add(Me.GridVIDOP)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmVIDOP"
        Me.Tag = "FrmVIDOP"
        Me.Text = " Перечень валютных операций клиентов уполномоченных банков (не корректируется" & _
        ")"
        CType(Me.GridVIDOP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
