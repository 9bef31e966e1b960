Partial Public Class FrmSWIFT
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSWIFT))
        Me.GridSWIFT = New System.Windows.Forms.DataGrid()
        CType(Me.GridSWIFT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridSWIFT
        '
        Me.GridSWIFT.CaptionVisible = False
        Me.GridSWIFT.DataMember = ""
        Me.GridSWIFT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridSWIFT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridSWIFT.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridSWIFT.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridSWIFT.Location = New System.Drawing.Point(0, 0)
        Me.GridSWIFT.Name = "GridSWIFT"
        Me.GridSWIFT.ReadOnly = True
        Me.GridSWIFT.RowHeadersVisible = False
        Me.GridSWIFT.RowHeaderWidth = 0
        Me.GridSWIFT.Size = New System.Drawing.Size(527, 274)
        Me.GridSWIFT.TabIndex = 3
        '
        'FrmSWIFT
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(527, 274)
        Me.Controls.Add(Me.GridSWIFT)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmSWIFT"
        Me.Tag = "FrmSWIFT"
        Me.Text = "Справочник СВИФТ (не корректируется)"
        CType(Me.GridSWIFT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
