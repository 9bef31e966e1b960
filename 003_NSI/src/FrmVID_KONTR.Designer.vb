Option Strict Off
Option Explicit On 
Partial Class FrmVID_KONTR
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

    Friend WithEvents GridVID_KONTR As System.Windows.Forms.DataGrid

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmVID_KONTR))
        Me.GridVID_KONTR = New System.Windows.Forms.DataGrid
        CType(Me.GridVID_KONTR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridVID_KONTR
        '
        Me.GridVID_KONTR.CaptionVisible = False
        Me.GridVID_KONTR.DataMember = ""
        Me.GridVID_KONTR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridVID_KONTR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridVID_KONTR.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridVID_KONTR.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridVID_KONTR.Location = New System.Drawing.Point(0, 0)
        Me.GridVID_KONTR.Name = "GridVID_KONTR"
        Me.GridVID_KONTR.ReadOnly = True
        Me.GridVID_KONTR.RowHeadersVisible = False
        Me.GridVID_KONTR.RowHeaderWidth = 0
        Me.GridVID_KONTR.Size = New System.Drawing.Size(527, 274)
        Me.GridVID_KONTR.TabIndex = 3
        '
        'FrmVID_KONTR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(527, 274)
        Me.Controls.Add(Me.GridVID_KONTR)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmVID_KONTR"
        Me.Tag = "FrmVID_KONTR"
        Me.Text = "Справочник видов контракта (не корректируется)"
        CType(Me.GridVID_KONTR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
