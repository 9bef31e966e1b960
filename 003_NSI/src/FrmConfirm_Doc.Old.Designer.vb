Option Strict Off
Option Explicit On 
Partial Class FrmConfirm_Doc
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmConfirm_Doc))
        Me.GridConfirm_Doc = New System.Windows.Forms.DataGrid
        CType(Me.GridConfirm_Doc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridConfirm_Doc
        '
        Me.GridConfirm_Doc.CaptionVisible = False
        Me.GridConfirm_Doc.DataMember = ""
        Me.GridConfirm_Doc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridConfirm_Doc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridConfirm_Doc.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridConfirm_Doc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridConfirm_Doc.Location = New System.Drawing.Point(0, 0)
        Me.GridConfirm_Doc.Name = "GridConfirm_Doc"
        Me.GridConfirm_Doc.ReadOnly = True
        Me.GridConfirm_Doc.RowHeadersVisible = False
        Me.GridConfirm_Doc.RowHeaderWidth = 0
        Me.GridConfirm_Doc.Size = New System.Drawing.Size(527, 274)
        Me.GridConfirm_Doc.TabIndex = 2
        Me.GridConfirm_Doc.Tag = ""
        '
        'FrmConfirm_Doc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(527, 274)
        Me.Controls.Add(Me.GridConfirm_Doc)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmConfirm_Doc"
        Me.Tag = "FrmConfirm_Doc"
        Me.Text = "Справочник видов подтверждающих документов (не корректируется)"
        CType(Me.GridConfirm_Doc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
