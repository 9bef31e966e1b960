Partial Public Class FrmVALUTA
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmVALUTA))
        Me.GridVALUTA = New System.Windows.Forms.DataGrid()
        CType(Me.GridVALUTA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridVALUTA
        '
        Me.GridVALUTA.CaptionVisible = False
        Me.GridVALUTA.DataMember = ""
        Me.GridVALUTA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridVALUTA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridVALUTA.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridVALUTA.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridVALUTA.Location = New System.Drawing.Point(0, 0)
        Me.GridVALUTA.Name = "GridVALUTA"
        Me.GridVALUTA.ReadOnly = True
        Me.GridVALUTA.Size = New System.Drawing.Size(527, 272)
        Me.GridVALUTA.TabIndex = 1
        '
        'FrmVALUTA
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(527, 272)
        Me.Controls.Add(Me.GridVALUTA)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmVALUTA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "FrmVALUTA"
        Me.Text = " Курсы валют по датам"
        CType(Me.GridVALUTA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
