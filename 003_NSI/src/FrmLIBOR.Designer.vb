<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLIBOR
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GridLIBOR As System.Windows.Forms.DataGrid

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmLIBOR))
        Me.GridLIBOR = New System.Windows.Forms.DataGrid
        CType(Me.GridLIBOR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridLIBOR
        '
        Me.GridLIBOR.CaptionVisible = False
        Me.GridLIBOR.DataMember = ""
        Me.GridLIBOR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridLIBOR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridLIBOR.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridLIBOR.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridLIBOR.Location = New System.Drawing.Point(0, 0)
        Me.GridLIBOR.Name = "GridLIBOR"
        Me.GridLIBOR.ReadOnly = True
        Me.GridLIBOR.RowHeadersVisible = False
        Me.GridLIBOR.RowHeaderWidth = 0
        Me.GridLIBOR.Size = New System.Drawing.Size(527, 274)
        Me.GridLIBOR.TabIndex = 2
        '
        'FrmLIBOR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(527, 274)
        Me.Controls.Add(Me.GridLIBOR)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmLIBOR"
        Me.Tag = "FrmLIBOR"
        Me.Text = "Справочник кодов ЛИБОР (не корректируется)"
        CType(Me.GridLIBOR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
