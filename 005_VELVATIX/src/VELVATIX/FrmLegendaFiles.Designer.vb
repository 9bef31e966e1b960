Namespace VELVATIX
Partial Public Class FrmLegendaFiles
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
    Friend WithEvents lbColor1 As System.Windows.Forms.Label
    Friend WithEvents lbText1 As System.Windows.Forms.Label
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbColor1 = New System.Windows.Forms.Label
        Me.lbText1 = New System.Windows.Forms.Label
        Me.BtnExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbColor1
        '
        Me.lbColor1.BackColor = System.Drawing.Color.Red
        Me.lbColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbColor1.Location = New System.Drawing.Point(12, 12)
        Me.lbColor1.Name = "lbColor1"
        Me.lbColor1.Size = New System.Drawing.Size(40, 28)
        Me.lbColor1.TabIndex = 2
        '
        'lbText1
        '
        Me.lbText1.ForeColor = System.Drawing.Color.Red
        Me.lbText1.Location = New System.Drawing.Point(60, 12)
        Me.lbText1.Name = "lbText1"
        Me.lbText1.Size = New System.Drawing.Size(388, 28)
        Me.lbText1.TabIndex = 3
        Me.lbText1.Text = "Файл не найден по указанному пути"
        Me.lbText1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(183, 52)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 0
        Me.BtnExit.Text = "Закрыть"
        '
        'FrmLegendaFiles
        '
        Me.AcceptButton = Me.BtnExit
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(460, 88)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.lbColor1)
        Me.Controls.Add(Me.lbText1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLegendaFiles"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "FrmLegendaFiles"
        Me.Text = "Цветовое выделение строк: Файлы"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
