Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAllRASPRED
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents ChkExport As System.Windows.Forms.CheckBox
    Friend WithEvents ChkImport As System.Windows.Forms.CheckBox
    Friend WithEvents ChkExportUsl As System.Windows.Forms.CheckBox
    Friend WithEvents ChkImportUsl As System.Windows.Forms.CheckBox
    Friend WithEvents btnFindDOGOVOR As System.Windows.Forms.Button
    Friend WithEvents cmbDOGOVOR As System.Windows.Forms.ComboBox
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents TxtWarning As System.Windows.Forms.TextBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents GbResidents As System.Windows.Forms.GroupBox
    Friend WithEvents GbDogovor As System.Windows.Forms.GroupBox
    Friend WithEvents GbRasp As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmAllRASPRED))
        Me.btnRun = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GbResidents = New System.Windows.Forms.GroupBox
        Me.btnFindResident = New System.Windows.Forms.Button
        Me.cmbResidents = New System.Windows.Forms.ComboBox
        Me.GbRasp = New System.Windows.Forms.GroupBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.ChkImport = New System.Windows.Forms.CheckBox
        Me.ChkImportUsl = New System.Windows.Forms.CheckBox
        Me.ChkExport = New System.Windows.Forms.CheckBox
        Me.ChkExportUsl = New System.Windows.Forms.CheckBox
        Me.GbDogovor = New System.Windows.Forms.GroupBox
        Me.btnFindDOGOVOR = New System.Windows.Forms.Button
        Me.cmbDOGOVOR = New System.Windows.Forms.ComboBox
        Me.TxtWarning = New System.Windows.Forms.TextBox
        Me.GbResidents.SuspendLayout()
        Me.GbRasp.SuspendLayout()
        Me.GbDogovor.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRun
        '
        Me.btnRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRun.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnRun.Location = New System.Drawing.Point(8, 263)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(93, 23)
        Me.btnRun.TabIndex = 13
        Me.btnRun.Text = "Выполнить"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.Location = New System.Drawing.Point(544, 263)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 23)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Закрыть"
        '
        'GbResidents
        '
        Me.GbResidents.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GbResidents.Controls.Add(Me.btnFindResident)
        Me.GbResidents.Controls.Add(Me.cmbResidents)
        Me.GbResidents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GbResidents.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GbResidents.Location = New System.Drawing.Point(8, 0)
        Me.GbResidents.Name = "GbResidents"
        Me.GbResidents.Size = New System.Drawing.Size(632, 48)
        Me.GbResidents.TabIndex = 0
        Me.GbResidents.TabStop = False
        Me.GbResidents.Text = "Участник ВЭД"
        '
        'btnFindResident
        '
        Me.btnFindResident.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindResident.Image = CType(resources.GetObject("btnFindResident.Image"), System.Drawing.Image)
        Me.btnFindResident.Location = New System.Drawing.Point(598, 16)
        Me.btnFindResident.Name = "btnFindResident"
        Me.btnFindResident.Size = New System.Drawing.Size(26, 22)
        Me.btnFindResident.TabIndex = 2
        '
        'cmbResidents
        '
        Me.cmbResidents.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbResidents.Location = New System.Drawing.Point(8, 16)
        Me.cmbResidents.Name = "cmbResidents"
        Me.cmbResidents.Size = New System.Drawing.Size(584, 21)
        Me.cmbResidents.TabIndex = 1
        '
        'GbRasp
        '
        Me.GbRasp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GbRasp.Controls.Add(Me.btnClear)
        Me.GbRasp.Controls.Add(Me.btnSelectAll)
        Me.GbRasp.Controls.Add(Me.ChkImport)
        Me.GbRasp.Controls.Add(Me.ChkImportUsl)
        Me.GbRasp.Controls.Add(Me.ChkExport)
        Me.GbRasp.Controls.Add(Me.ChkExportUsl)
        Me.GbRasp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GbRasp.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GbRasp.Location = New System.Drawing.Point(8, 96)
        Me.GbRasp.Name = "GbRasp"
        Me.GbRasp.Size = New System.Drawing.Size(632, 80)
        Me.GbRasp.TabIndex = 6
        Me.GbRasp.TabStop = False
        Me.GbRasp.Text = "Распределение"
        '
        'btnClear
        '
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClear.Location = New System.Drawing.Point(496, 48)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(93, 23)
        Me.btnClear.TabIndex = 12
        Me.btnClear.Text = "Отменить все"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectAll.Location = New System.Drawing.Point(496, 16)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(93, 23)
        Me.btnSelectAll.TabIndex = 11
        Me.btnSelectAll.Text = "Выбрать все"
        '
        'ChkImport
        '
        Me.ChkImport.Checked = True
        Me.ChkImport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkImport.Location = New System.Drawing.Point(112, 16)
        Me.ChkImport.Name = "ChkImport"
        Me.ChkImport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkImport.Size = New System.Drawing.Size(136, 20)
        Me.ChkImport.TabIndex = 7
        Me.ChkImport.Text = "Импорт товаров"
        '
        'ChkImportUsl
        '
        Me.ChkImportUsl.Checked = True
        Me.ChkImportUsl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkImportUsl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkImportUsl.Location = New System.Drawing.Point(112, 48)
        Me.ChkImportUsl.Name = "ChkImportUsl"
        Me.ChkImportUsl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkImportUsl.Size = New System.Drawing.Size(136, 20)
        Me.ChkImportUsl.TabIndex = 8
        Me.ChkImportUsl.Text = "Импорт услуг"
        '
        'ChkExport
        '
        Me.ChkExport.Checked = True
        Me.ChkExport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkExport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkExport.Location = New System.Drawing.Point(296, 16)
        Me.ChkExport.Name = "ChkExport"
        Me.ChkExport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkExport.Size = New System.Drawing.Size(120, 20)
        Me.ChkExport.TabIndex = 9
        Me.ChkExport.Text = "Экспорт товаров"
        '
        'ChkExportUsl
        '
        Me.ChkExportUsl.Checked = True
        Me.ChkExportUsl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkExportUsl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkExportUsl.Location = New System.Drawing.Point(296, 48)
        Me.ChkExportUsl.Name = "ChkExportUsl"
        Me.ChkExportUsl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkExportUsl.Size = New System.Drawing.Size(120, 20)
        Me.ChkExportUsl.TabIndex = 10
        Me.ChkExportUsl.Text = "Экспорт услуг"
        '
        'GbDogovor
        '
        Me.GbDogovor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GbDogovor.Controls.Add(Me.btnFindDOGOVOR)
        Me.GbDogovor.Controls.Add(Me.cmbDOGOVOR)
        Me.GbDogovor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GbDogovor.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GbDogovor.Location = New System.Drawing.Point(8, 48)
        Me.GbDogovor.Name = "GbDogovor"
        Me.GbDogovor.Size = New System.Drawing.Size(632, 48)
        Me.GbDogovor.TabIndex = 3
        Me.GbDogovor.TabStop = False
        Me.GbDogovor.Text = "Договор (контракт)"
        '
        'btnFindDOGOVOR
        '
        Me.btnFindDOGOVOR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindDOGOVOR.Image = CType(resources.GetObject("btnFindDOGOVOR.Image"), System.Drawing.Image)
        Me.btnFindDOGOVOR.Location = New System.Drawing.Point(598, 16)
        Me.btnFindDOGOVOR.Name = "btnFindDOGOVOR"
        Me.btnFindDOGOVOR.Size = New System.Drawing.Size(26, 22)
        Me.btnFindDOGOVOR.TabIndex = 5
        '
        'cmbDOGOVOR
        '
        Me.cmbDOGOVOR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDOGOVOR.Location = New System.Drawing.Point(8, 16)
        Me.cmbDOGOVOR.Name = "cmbDOGOVOR"
        Me.cmbDOGOVOR.Size = New System.Drawing.Size(584, 21)
        Me.cmbDOGOVOR.TabIndex = 4
        '
        'TxtWarning
        '
        Me.TxtWarning.BackColor = System.Drawing.SystemColors.Info
        Me.TxtWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtWarning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtWarning.Location = New System.Drawing.Point(56, 192)
        Me.TxtWarning.MaxLength = 13
        Me.TxtWarning.Multiline = True
        Me.TxtWarning.Name = "TxtWarning"
        Me.TxtWarning.ReadOnly = True
        Me.TxtWarning.Size = New System.Drawing.Size(536, 56)
        Me.TxtWarning.TabIndex = 100
        Me.TxtWarning.TabStop = False
        Me.TxtWarning.Text = "Внимание!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Не рекомендуется использовать массовое распределение, если Вы выполняете распределение в" & _
            "ручную!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ранее выполненное распределение с остатком может быть безвозвратно утеряно без" & _
            " возможности восстановления!" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Массовое распределение ПД на Платежи выполняется в кала" & _
            "ндарной последовательности."
        Me.TxtWarning.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FrmAllRASPRED
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(646, 291)
        Me.Controls.Add(Me.TxtWarning)
        Me.Controls.Add(Me.GbDogovor)
        Me.Controls.Add(Me.GbRasp)
        Me.Controls.Add(Me.GbResidents)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRun)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAllRASPRED"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Массовое распределение ПД на Платежи"
        Me.GbResidents.ResumeLayout(False)
        Me.GbRasp.ResumeLayout(False)
        Me.GbDogovor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
