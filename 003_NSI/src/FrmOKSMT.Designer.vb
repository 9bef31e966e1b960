Partial Class FrmOKSMT
    Inherits System.Windows.Forms.Form
    Friend WithEvents GridOKSMT As System.Windows.Forms.DataGrid
    Private components As System.ComponentModel.IContainer

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmOKSMT))
        Me.GridOKSMT = New System.Windows.Forms.DataGrid
        CType(Me.GridOKSMT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridOKSMT
        '
        Me.GridOKSMT.CaptionVisible = False
        Me.GridOKSMT.DataMember = ""
        Me.GridOKSMT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridOKSMT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridOKSMT.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridOKSMT.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridOKSMT.Location = New System.Drawing.Point(0, 0)
        Me.GridOKSMT.Name = "GridOKSMT"
        Me.GridOKSMT.ReadOnly = True
        Me.GridOKSMT.Size = New System.Drawing.Size(528, 274)
        Me.GridOKSMT.TabIndex = 2
        '
        'FrmOKSMT
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 274)
        Me.Controls.Add(Me.GridOKSMT)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmOKSMT"
        Me.Tag = "FrmOKSMT"
        Me.Text = " Страны мира"
        CType(Me.GridOKSMT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
