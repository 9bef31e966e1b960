Namespace VELVATIX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAllRASPREDCancel
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnClose As System.Windows.Forms.Button

    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindDOGOVOR As System.Windows.Forms.Button
    Friend WithEvents cmbDOGOVOR As System.Windows.Forms.ComboBox
    Friend WithEvents TxtWarning As System.Windows.Forms.TextBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents GbResidents As System.Windows.Forms.GroupBox
    Friend WithEvents GbDogovor As System.Windows.Forms.GroupBox
    Friend WithEvents GbDate As System.Windows.Forms.GroupBox
    Friend WithEvents dtpEND As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpBEG As System.Windows.Forms.DateTimePicker
    Friend WithEvents lbTimeEnd As System.Windows.Forms.Label
    Friend WithEvents lbTimeBeg As System.Windows.Forms.Label
    Friend WithEvents tbEND As System.Windows.Forms.TextBox
    Friend WithEvents lbDateEnd As System.Windows.Forms.Label
    Friend WithEvents tbBEG As System.Windows.Forms.TextBox
    Friend WithEvents lbDateBeg As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents ChkCancel As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmAllRASPREDCancel))
        Me.btnRun = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GbResidents = New System.Windows.Forms.GroupBox
        Me.btnFindResident = New System.Windows.Forms.Button
        Me.cmbResidents = New System.Windows.Forms.ComboBox
        Me.GbDogovor = New System.Windows.Forms.GroupBox
        Me.btnFindDOGOVOR = New System.Windows.Forms.Button
        Me.cmbDOGOVOR = New System.Windows.Forms.ComboBox
        Me.TxtWarning = New System.Windows.Forms.TextBox
        Me.GbDate = New System.Windows.Forms.GroupBox
        Me.dtpEND = New System.Windows.Forms.DateTimePicker
        Me.dtpBEG = New System.Windows.Forms.DateTimePicker
        Me.lbTimeEnd = New System.Windows.Forms.Label
        Me.lbTimeBeg = New System.Windows.Forms.Label
        Me.tbEND = New System.Windows.Forms.TextBox
        Me.lbDateEnd = New System.Windows.Forms.Label
        Me.tbBEG = New System.Windows.Forms.TextBox
        Me.lbDateBeg = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.ChkCancel = New System.Windows.Forms.CheckBox
        Me.GbResidents.SuspendLayout()
        Me.GbDogovor.SuspendLayout()
        Me.GbDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRun
        '
        Me.btnRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRun.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnRun.Location = New System.Drawing.Point(8, 287)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(93, 23)
        Me.btnRun.TabIndex = 12
        Me.btnRun.Text = "Выполнить"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.Location = New System.Drawing.Point(544, 287)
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
        Me.TxtWarning.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TxtWarning.BackColor = System.Drawing.SystemColors.Info
        Me.TxtWarning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TxtWarning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TxtWarning.Location = New System.Drawing.Point(64, 224)
        Me.TxtWarning.MaxLength = 13
        Me.TxtWarning.Multiline = True
        Me.TxtWarning.Name = "TxtWarning"
        Me.TxtWarning.ReadOnly = True
        Me.TxtWarning.Size = New System.Drawing.Size(512, 48)
        Me.TxtWarning.TabIndex = 100
        Me.TxtWarning.TabStop = False
        Me.TxtWarning.Text = "Внимание!" & vbCrLf & "Не рекомендуется использовать массовую отмену распределения, если Вы выполняете распределение вручную!" & vbCrLf & "Ранее выполненное распределение будет безвозвратно утеряно без возможности восстановления!"
        Me.TxtWarning.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GbDate
        '
        Me.GbDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GbDate.Controls.Add(Me.dtpEND)
        Me.GbDate.Controls.Add(Me.dtpBEG)
        Me.GbDate.Controls.Add(Me.lbTimeEnd)
        Me.GbDate.Controls.Add(Me.lbTimeBeg)
        Me.GbDate.Controls.Add(Me.tbEND)
        Me.GbDate.Controls.Add(Me.lbDateEnd)
        Me.GbDate.Controls.Add(Me.tbBEG)
        Me.GbDate.Controls.Add(Me.lbDateBeg)
        Me.GbDate.Enabled = False
        Me.GbDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GbDate.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GbDate.Location = New System.Drawing.Point(8, 128)
        Me.GbDate.Name = "GbDate"
        Me.GbDate.Size = New System.Drawing.Size(632, 80)
        Me.GbDate.TabIndex = 7
        Me.GbDate.TabStop = False
        Me.GbDate.Text = "Диапазон  даты и времени  выполнения последнего распределения ПД на Платежи"
        '
        'dtpEND
        '
        Me.dtpEND.Checked = False
        Me.dtpEND.CustomFormat = "HH:mm"
        Me.dtpEND.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.dtpEND.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEND.Location = New System.Drawing.Point(560, 48)
        Me.dtpEND.MaxDate = New Date(2079, 1, 1, 0, 0, 0, 0)
        Me.dtpEND.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpEND.Name = "dtpEND"
        Me.dtpEND.ShowUpDown = True
        Me.dtpEND.Size = New System.Drawing.Size(64, 20)
        Me.dtpEND.TabIndex = 11
        Me.dtpEND.Value = New Date(2011, 2, 10, 0, 0, 0, 0)
        '
        'dtpBEG
        '
        Me.dtpBEG.Checked = False
        Me.dtpBEG.CustomFormat = "HH:mm"
        Me.dtpBEG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.dtpBEG.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpBEG.Location = New System.Drawing.Point(560, 21)
        Me.dtpBEG.MaxDate = New Date(2079, 1, 1, 0, 0, 0, 0)
        Me.dtpBEG.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpBEG.Name = "dtpBEG"
        Me.dtpBEG.ShowUpDown = True
        Me.dtpBEG.Size = New System.Drawing.Size(64, 20)
        Me.dtpBEG.TabIndex = 9
        Me.dtpBEG.Value = New Date(2011, 2, 10, 0, 0, 0, 0)
        '
        'lbTimeEnd
        '
        Me.lbTimeEnd.BackColor = System.Drawing.Color.Silver
        Me.lbTimeEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbTimeEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbTimeEnd.Location = New System.Drawing.Point(336, 48)
        Me.lbTimeEnd.Name = "lbTimeEnd"
        Me.lbTimeEnd.Size = New System.Drawing.Size(216, 20)
        Me.lbTimeEnd.TabIndex = 17
        Me.lbTimeEnd.Text = "Время последнего распределения  по"
        Me.lbTimeEnd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbTimeBeg
        '
        Me.lbTimeBeg.BackColor = System.Drawing.Color.Silver
        Me.lbTimeBeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbTimeBeg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbTimeBeg.Location = New System.Drawing.Point(336, 21)
        Me.lbTimeBeg.Name = "lbTimeBeg"
        Me.lbTimeBeg.Size = New System.Drawing.Size(216, 20)
        Me.lbTimeBeg.TabIndex = 13
        Me.lbTimeBeg.Text = "Время последнего распределения  с"
        Me.lbTimeBeg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbEND
        '
        Me.tbEND.Location = New System.Drawing.Point(224, 48)
        Me.tbEND.MaxLength = 10
        Me.tbEND.Name = "tbEND"
        Me.tbEND.Size = New System.Drawing.Size(96, 20)
        Me.tbEND.TabIndex = 10
        Me.tbEND.Text = ""
        '
        'lbDateEnd
        '
        Me.lbDateEnd.BackColor = System.Drawing.Color.Silver
        Me.lbDateEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDateEnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbDateEnd.Location = New System.Drawing.Point(8, 48)
        Me.lbDateEnd.Name = "lbDateEnd"
        Me.lbDateEnd.Size = New System.Drawing.Size(208, 20)
        Me.lbDateEnd.TabIndex = 15
        Me.lbDateEnd.Text = "Дата последнего распределения  по"
        Me.lbDateEnd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbBEG
        '
        Me.tbBEG.Location = New System.Drawing.Point(224, 21)
        Me.tbBEG.MaxLength = 10
        Me.tbBEG.Name = "tbBEG"
        Me.tbBEG.Size = New System.Drawing.Size(96, 20)
        Me.tbBEG.TabIndex = 8
        Me.tbBEG.Text = ""
        '
        'lbDateBeg
        '
        Me.lbDateBeg.BackColor = System.Drawing.Color.Silver
        Me.lbDateBeg.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDateBeg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbDateBeg.Location = New System.Drawing.Point(8, 21)
        Me.lbDateBeg.Name = "lbDateBeg"
        Me.lbDateBeg.Size = New System.Drawing.Size(208, 20)
        Me.lbDateBeg.TabIndex = 11
        Me.lbDateBeg.Text = "Дата последнего распределения  с"
        Me.lbDateBeg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClear.Location = New System.Drawing.Point(120, 288)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(93, 23)
        Me.btnClear.TabIndex = 13
        Me.btnClear.Text = "Очистить"
        '
        'ChkCancel
        '
        Me.ChkCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ChkCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkCancel.Location = New System.Drawing.Point(16, 104)
        Me.ChkCancel.Name = "ChkCancel"
        Me.ChkCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkCancel.Size = New System.Drawing.Size(616, 20)
        Me.ChkCancel.TabIndex = 6
        Me.ChkCancel.Text = "Ограничить отмену распределения  по дате и времени  выполнения последнего распределения"
        '
        'FrmAllRASPREDCancel
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(646, 315)
        Me.Controls.Add(Me.ChkCancel)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.GbDate)
        Me.Controls.Add(Me.TxtWarning)
        Me.Controls.Add(Me.GbDogovor)
        Me.Controls.Add(Me.GbResidents)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnRun)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAllRASPREDCancel"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Массовая отмена распределения ПД на Платежи"
        Me.GbResidents.ResumeLayout(False)
        Me.GbDogovor.ResumeLayout(False)
        Me.GbDate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
