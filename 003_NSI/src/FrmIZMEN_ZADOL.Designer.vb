Partial Public Class FrmIZMEN_ZADOL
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GridIZMEN_ZADOL As System.Windows.Forms.DataGrid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmIZMEN_ZADOL))
        Me.GridIZMEN_ZADOL = New System.Windows.Forms.DataGrid
        CType(Me.GridIZMEN_ZADOL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridIZMEN_ZADOL
        '
        Me.GridIZMEN_ZADOL.CaptionVisible = False
        Me.GridIZMEN_ZADOL.DataMember = ""
        Me.GridIZMEN_ZADOL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridIZMEN_ZADOL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridIZMEN_ZADOL.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 25.27!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridIZMEN_ZADOL.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridIZMEN_ZADOL.Location = New System.Drawing.Point(0, 0)
        Me.GridIZMEN_ZADOL.Name = "GridIZMEN_ZADOL"
        Me.GridIZMEN_ZADOL.ReadOnly = True
        Me.GridIZMEN_ZADOL.RowHeadersVisible = False
        Me.GridIZMEN_ZADOL.RowHeaderWidth = 0
        Me.GridIZMEN_ZADOL.SelectionBackColor = System.Drawing.Color.LightGray
        Me.GridIZMEN_ZADOL.Size = New System.Drawing.Size(527, 274)
        Me.GridIZMEN_ZADOL.TabIndex = 3
        '
        'FrmIZMEN_ZADOL
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(527, 274)
        Me.Controls.Add(Me.GridIZMEN_ZADOL)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmIZMEN_ZADOL"
        Me.Tag = "FrmIZMEN_ZADOL"
        Me.Text = "Справочник видов оснований изменения задолженности (не корректируется)"
        CType(Me.GridIZMEN_ZADOL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
