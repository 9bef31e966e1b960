Namespace LANMERIA
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStreamPrint
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmStreamPrint))
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbSPR_RUB = New System.Windows.Forms.RadioButton
        Me.rbSPR_CONFIRM = New System.Windows.Forms.RadioButton
        Me.rbSPR_VAL_OPR = New System.Windows.Forms.RadioButton
        Me.rbAll = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.btnUnSelectAllSPR = New System.Windows.Forms.Button
        Me.btnSelectAllSPR = New System.Windows.Forms.Button
        Me.ChkListSPR = New System.Windows.Forms.CheckedListBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.rbNotPrintVBK = New System.Windows.Forms.RadioButton
        Me.rbPrintVBK = New System.Windows.Forms.RadioButton
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblPS = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbNotPrintPS = New System.Windows.Forms.RadioButton
        Me.rbPrintPS = New System.Windows.Forms.RadioButton
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(8, 408)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 23)
        Me.btnPrint.TabIndex = 11
        Me.btnPrint.Text = "Выполнить"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.Location = New System.Drawing.Point(363, 408)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 23)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Закрыть"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbSPR_RUB)
        Me.GroupBox2.Controls.Add(Me.rbSPR_CONFIRM)
        Me.GroupBox2.Controls.Add(Me.rbSPR_VAL_OPR)
        Me.GroupBox2.Controls.Add(Me.rbAll)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.ChkListSPR)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(448, 248)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Справки"
        '
        'rbSPR_RUB
        '
        Me.rbSPR_RUB.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbSPR_RUB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSPR_RUB.Location = New System.Drawing.Point(8, 88)
        Me.rbSPR_RUB.Name = "rbSPR_RUB"
        Me.rbSPR_RUB.Size = New System.Drawing.Size(264, 24)
        Me.rbSPR_RUB.TabIndex = 4
        Me.rbSPR_RUB.Text = "Справки о поступлении валюты РФ (ПВРФ)"
        '
        'rbSPR_CONFIRM
        '
        Me.rbSPR_CONFIRM.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbSPR_CONFIRM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSPR_CONFIRM.Location = New System.Drawing.Point(8, 40)
        Me.rbSPR_CONFIRM.Name = "rbSPR_CONFIRM"
        Me.rbSPR_CONFIRM.Size = New System.Drawing.Size(280, 24)
        Me.rbSPR_CONFIRM.TabIndex = 2
        Me.rbSPR_CONFIRM.Text = "Справки о подтверждающих документах (ПД)"
        '
        'rbSPR_VAL_OPR
        '
        Me.rbSPR_VAL_OPR.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbSPR_VAL_OPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbSPR_VAL_OPR.Location = New System.Drawing.Point(8, 64)
        Me.rbSPR_VAL_OPR.Name = "rbSPR_VAL_OPR"
        Me.rbSPR_VAL_OPR.Size = New System.Drawing.Size(232, 24)
        Me.rbSPR_VAL_OPR.TabIndex = 3
        Me.rbSPR_VAL_OPR.Text = "Справки о валютных операциях (ВО)"
        '
        'rbAll
        '
        Me.rbAll.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.rbAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbAll.Location = New System.Drawing.Point(8, 16)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.TabIndex = 1
        Me.rbAll.Text = "Все справки"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnUnSelectAllSPR)
        Me.GroupBox3.Controls.Add(Me.btnSelectAllSPR)
        Me.GroupBox3.Location = New System.Drawing.Point(304, 115)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(136, 117)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        '
        'btnUnSelectAllSPR
        '
        Me.btnUnSelectAllSPR.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnUnSelectAllSPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnUnSelectAllSPR.Location = New System.Drawing.Point(24, 71)
        Me.btnUnSelectAllSPR.Name = "btnUnSelectAllSPR"
        Me.btnUnSelectAllSPR.Size = New System.Drawing.Size(93, 23)
        Me.btnUnSelectAllSPR.TabIndex = 7
        Me.btnUnSelectAllSPR.Text = "Отменить все"
        '
        'btnSelectAllSPR
        '
        Me.btnSelectAllSPR.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSelectAllSPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelectAllSPR.Location = New System.Drawing.Point(24, 31)
        Me.btnSelectAllSPR.Name = "btnSelectAllSPR"
        Me.btnSelectAllSPR.Size = New System.Drawing.Size(93, 23)
        Me.btnSelectAllSPR.TabIndex = 6
        Me.btnSelectAllSPR.Text = "Выбрать все"
        '
        'ChkListSPR
        '
        Me.ChkListSPR.BackColor = System.Drawing.SystemColors.Control
        Me.ChkListSPR.CheckOnClick = True
        Me.ChkListSPR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ChkListSPR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkListSPR.HorizontalScrollbar = True
        Me.ChkListSPR.Location = New System.Drawing.Point(24, 120)
        Me.ChkListSPR.Name = "ChkListSPR"
        Me.ChkListSPR.Size = New System.Drawing.Size(272, 116)
        Me.ChkListSPR.TabIndex = 11
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rbNotPrintVBK)
        Me.GroupBox5.Controls.Add(Me.rbPrintVBK)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox5.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(448, 48)
        Me.GroupBox5.TabIndex = 8
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Ведомость банковского контроля"
        '
        'rbNotPrintVBK
        '
        Me.rbNotPrintVBK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbNotPrintVBK.Location = New System.Drawing.Point(160, 16)
        Me.rbNotPrintVBK.Name = "rbNotPrintVBK"
        Me.rbNotPrintVBK.Size = New System.Drawing.Size(140, 24)
        Me.rbNotPrintVBK.TabIndex = 10
        Me.rbNotPrintVBK.Text = "Не печатать ВБК"
        '
        'rbPrintVBK
        '
        Me.rbPrintVBK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbPrintVBK.Location = New System.Drawing.Point(8, 16)
        Me.rbPrintVBK.Name = "rbPrintVBK"
        Me.rbPrintVBK.TabIndex = 9
        Me.rbPrintVBK.Text = "Печатать ВБК"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label14.Size = New System.Drawing.Size(208, 24)
        Me.Label14.TabIndex = 29
        Me.Label14.Text = "№ Паспорт сделки"
        '
        'lblPS
        '
        Me.lblPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblPS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPS.Location = New System.Drawing.Point(224, 8)
        Me.lblPS.Name = "lblPS"
        Me.lblPS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPS.Size = New System.Drawing.Size(232, 24)
        Me.lblPS.TabIndex = 30
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbNotPrintPS)
        Me.GroupBox1.Controls.Add(Me.rbPrintPS)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 48)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Паспорт сделки"
        '
        'rbNotPrintPS
        '
        Me.rbNotPrintPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbNotPrintPS.Location = New System.Drawing.Point(160, 16)
        Me.rbNotPrintPS.Name = "rbNotPrintPS"
        Me.rbNotPrintPS.Size = New System.Drawing.Size(140, 24)
        Me.rbNotPrintPS.TabIndex = 10
        Me.rbNotPrintPS.Text = "Не печатать ПС"
        '
        'rbPrintPS
        '
        Me.rbPrintPS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbPrintPS.Location = New System.Drawing.Point(8, 16)
        Me.rbPrintPS.Name = "rbPrintPS"
        Me.rbPrintPS.TabIndex = 9
        Me.rbPrintPS.Text = "Печатать ПС"
        '
        'FrmStreamPrint
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(466, 440)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblPS)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.Label14)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmStreamPrint"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Потоковая печать документов по текущему ПС"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents rbAll As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSPR_VAL_OPR As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbNotPrintPS As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rbNotPrintVBK As System.Windows.Forms.RadioButton
    Friend WithEvents rbSPR_CONFIRM As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrintVBK As System.Windows.Forms.RadioButton
    Friend WithEvents lblPS As System.Windows.Forms.Label
    Friend WithEvents btnSelectAllSPR As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents ChkListSPR As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnUnSelectAllSPR As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbSPR_RUB As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrintPS As System.Windows.Forms.RadioButton
End Class
End Namespace
