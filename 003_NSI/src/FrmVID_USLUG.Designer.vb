Option Strict Off
Option Explicit On 
Partial Class FrmVID_USLUG
    Inherits System.Windows.Forms.Form

#Region " Код, создаваемый конструктором форм Windows "

    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.

    Friend WithEvents GridVID_USLUG As System.Windows.Forms.DataGrid

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmVID_USLUG))
        Me.GridVID_USLUG = New System.Windows.Forms.DataGrid
        CType(Me.GridVID_USLUG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridVID_USLUG
        '
        Me.GridVID_USLUG.CaptionVisible = False
        Me.GridVID_USLUG.DataMember = ""
        Me.GridVID_USLUG.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridVID_USLUG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridVID_USLUG.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridVID_USLUG.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridVID_USLUG.Location = New System.Drawing.Point(0, 0)
        Me.GridVID_USLUG.Name = "GridVID_USLUG"
        Me.GridVID_USLUG.ReadOnly = True
        Me.GridVID_USLUG.RowHeadersVisible = False
        Me.GridVID_USLUG.RowHeaderWidth = 0
        Me.GridVID_USLUG.Size = New System.Drawing.Size(752, 274)
        Me.GridVID_USLUG.TabIndex = 3
        '
        'FrmVID_USLUG
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(752, 274)
        Me.Controls.Add(Me.GridVID_USLUG)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmVID_USLUG"
        Me.Tag = "FrmVID_USLUG"
        Me.Text = "Справочник видов работ, услуг, результатов интеллектуальной " & _
        "деятельности (не корректируется)"
        CType(Me.GridVID_USLUG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
