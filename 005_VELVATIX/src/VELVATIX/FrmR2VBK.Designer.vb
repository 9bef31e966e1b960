Namespace VELVATIX 
Partial Public Class FrmR2VBK
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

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
    Friend WithEvents BtnSelect As System.Windows.Forms.Button
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents GridR2VBK As System.Windows.Forms.DataGrid
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GridR2VBK = New System.Windows.Forms.DataGrid
        Me.BtnSelect = New System.Windows.Forms.Button
        Me.BtnExit = New System.Windows.Forms.Button
        CType(Me.GridR2VBK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridR2VBK
        '
        Me.GridR2VBK.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridR2VBK.CaptionVisible = False
        Me.GridR2VBK.DataMember = ""
        Me.GridR2VBK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.GridR2VBK.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GridR2VBK.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.GridR2VBK.Location = New System.Drawing.Point(8, 8)
        Me.GridR2VBK.Name = "GridR2VBK"
        Me.GridR2VBK.PreferredRowHeight = 19
        Me.GridR2VBK.ReadOnly = True
        Me.GridR2VBK.Size = New System.Drawing.Size(560, 224)
        Me.GridR2VBK.TabIndex = 2
        '
        'BtnSelect
        '
        Me.BtnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnSelect.Location = New System.Drawing.Point(8, 240)
        Me.BtnSelect.Name = "BtnSelect"
        Me.BtnSelect.Size = New System.Drawing.Size(93, 23)
        Me.BtnSelect.TabIndex = 0
        Me.BtnSelect.Text = "Выбрать"
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(474, 240)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 1
        Me.BtnExit.Text = "Отмена"
        '
        'FrmR2VBK
        '
        Me.AcceptButton = Me.BtnSelect
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(576, 270)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.BtnSelect)
        Me.Controls.Add(Me.GridR2VBK)
        Me.MinimizeBox = False
        Me.Name = "FrmR2VBK"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "FrmR2VBK"
        Me.Text = "Заполнение информацией из раздела II Ведомости банковского контроля"
        CType(Me.GridR2VBK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
