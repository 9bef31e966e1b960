Partial Class FrmBIK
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
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GridBIK As System.Windows.Forms.DataGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmBIK))
        Me.GridBIK = New System.Windows.Forms.DataGrid
        CType(Me.GridBIK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridBIK
        '
        Me.GridBIK.AllowNavigation = False
        Me.GridBIK.CaptionVisible = False
        Me.GridBIK.DataMember = ""
        Me.GridBIK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridBIK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridBIK.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridBIK.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridBIK.Location = New System.Drawing.Point(0, 0)
        Me.GridBIK.Name = "GridBIK"
        Me.GridBIK.PreferredRowHeight = 19
        Me.GridBIK.ReadOnly = True
        Me.GridBIK.RowHeaderWidth = 0
        Me.GridBIK.Size = New System.Drawing.Size(527, 274)
        Me.GridBIK.TabIndex = 3
        '
        'FrmBIK
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(527, 274)
        Me.Controls.Add(Me.GridBIK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmBIK"
        Me.Tag = "FrmBIK"
        Me.Text = "Справочник БИК (не корректируется)"
        CType(Me.GridBIK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
