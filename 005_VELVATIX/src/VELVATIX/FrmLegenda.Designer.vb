Namespace VELVATIX
Partial Public Class FrmLegenda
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
    Friend WithEvents lbColor2 As System.Windows.Forms.Label
    Friend WithEvents lbText2 As System.Windows.Forms.Label
    Friend WithEvents lbColor3 As System.Windows.Forms.Label
    Friend WithEvents lbText3 As System.Windows.Forms.Label
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lbColor1 = New System.Windows.Forms.Label
        Me.lbText1 = New System.Windows.Forms.Label
        Me.lbColor2 = New System.Windows.Forms.Label
        Me.lbText2 = New System.Windows.Forms.Label
        Me.lbColor3 = New System.Windows.Forms.Label
        Me.lbText3 = New System.Windows.Forms.Label
        Me.BtnExit = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbColor1
        '
        Me.lbColor1.BackColor = System.Drawing.Color.Green
        Me.lbColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbColor1.Location = New System.Drawing.Point(12, 12)
        Me.lbColor1.Name = "lbColor1"
        Me.lbColor1.Size = New System.Drawing.Size(40, 28)
        Me.lbColor1.TabIndex = 2
        '
        'lbText1
        '
        Me.lbText1.ForeColor = System.Drawing.Color.Green
        Me.lbText1.Location = New System.Drawing.Point(60, 12)
        Me.lbText1.Name = "lbText1"
        Me.lbText1.Size = New System.Drawing.Size(388, 28)
        Me.lbText1.TabIndex = 3
        Me.lbText1.Text = "Паспорт сделки закрыт (заполнена дата закрытия)"
        Me.lbText1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbColor2
        '
        Me.lbColor2.BackColor = System.Drawing.Color.Red
        Me.lbColor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbColor2.Location = New System.Drawing.Point(12, 48)
        Me.lbColor2.Name = "lbColor2"
        Me.lbColor2.Size = New System.Drawing.Size(40, 28)
        Me.lbColor2.TabIndex = 4
        '
        'lbText2
        '
        Me.lbText2.ForeColor = System.Drawing.Color.Red
        Me.lbText2.Location = New System.Drawing.Point(60, 48)
        Me.lbText2.Name = "lbText2"
        Me.lbText2.Size = New System.Drawing.Size(388, 28)
        Me.lbText2.TabIndex = 5
        Me.lbText2.Text = "Наступила дата завершения исполнения обязательств по контракту (кредитному договору), Паспорт сделки не закрыт"
        Me.lbText2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbColor3
        '
        Me.lbColor3.BackColor = System.Drawing.Color.Blue
        Me.lbColor3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbColor3.Location = New System.Drawing.Point(12, 84)
        Me.lbColor3.Name = "lbColor3"
        Me.lbColor3.Size = New System.Drawing.Size(40, 28)
        Me.lbColor3.TabIndex = 6
        '
        'lbText3
        '
        Me.lbText3.ForeColor = System.Drawing.Color.Blue
        Me.lbText3.Location = New System.Drawing.Point(60, 84)
        Me.lbText3.Name = "lbText3"
        Me.lbText3.Size = New System.Drawing.Size(388, 28)
        Me.lbText3.TabIndex = 7
        Me.lbText3.Text = "Проект Паспорта сделки"
        Me.lbText3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnExit
        '
        Me.BtnExit.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnExit.Location = New System.Drawing.Point(183, 124)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(93, 23)
        Me.BtnExit.TabIndex = 0
        Me.BtnExit.Text = "Закрыть"
        '
        'FrmLegenda
        '
        Me.AcceptButton = Me.BtnExit
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.BtnExit
        Me.ClientSize = New System.Drawing.Size(460, 160)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.lbColor1)
        Me.Controls.Add(Me.lbText1)
        Me.Controls.Add(Me.lbColor2)
        Me.Controls.Add(Me.lbText2)
        Me.Controls.Add(Me.lbColor3)
        Me.Controls.Add(Me.lbText3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmLegenda"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "FrmLegenda"
        Me.Text = "Цветовое выделение строк: Паспорта сделок"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
