Partial Public Class FrmKTAM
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

    Friend WithEvents GridKTAM As System.Windows.Forms.DataGrid

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmKTAM))
        Me.GridKTAM = New System.Windows.Forms.DataGrid
        CType(Me.GridKTAM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridKTAM
        '
        Me.GridKTAM.CaptionVisible = False
        Me.GridKTAM.DataMember = ""
        Me.GridKTAM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridKTAM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridKTAM.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridKTAM.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridKTAM.Location = New System.Drawing.Point(0, 0)
        Me.GridKTAM.Name = "GridKTAM"
        Me.GridKTAM.PreferredRowHeight = 19
        Me.GridKTAM.ReadOnly = True
        Me.GridKTAM.Size = New System.Drawing.Size(528, 274)
        Me.GridKTAM.TabIndex = 0
        '
        'FrmKTAM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(528, 274)
        Me.Controls.Add(Me.GridKTAM)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmKTAM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "FrmKTAM"
        Me.Text = "Таможенные органы России и их подразделения"
        CType(Me.GridKTAM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
