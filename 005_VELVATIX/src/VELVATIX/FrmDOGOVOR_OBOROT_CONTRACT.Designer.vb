Namespace VELVATIX
Partial Class FrmDOGOVOR_OBOROT_CONTRACT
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
    Friend WithEvents RadioBtnPrintPrinter As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnPrintWindow As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cmbResidents As System.Windows.Forms.ComboBox
    Friend WithEvents RadiobtnOtr As System.Windows.Forms.RadioButton
    Friend WithEvents RadiobtnPol As System.Windows.Forms.RadioButton
    Friend WithEvents RadiobtnNul As System.Windows.Forms.RadioButton
    Friend WithEvents txtDSOST As System.Windows.Forms.TextBox
    Friend WithEvents RadiobtnAll As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3_1 As System.Windows.Forms.Label
    Friend WithEvents btnFindResident As System.Windows.Forms.Button
    Friend WithEvents cmbDOGOVOR As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindDOGOVOR As System.Windows.Forms.Button
    Friend WithEvents Label2_2 As System.Windows.Forms.Label
    Friend WithEvents txtDEND_PO As System.Windows.Forms.TextBox
    Friend WithEvents Label2_3 As System.Windows.Forms.Label
    Friend WithEvents txtDEND_C As System.Windows.Forms.TextBox
    Friend WithEvents Label2_1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFindInPart As System.Windows.Forms.Button
    Friend WithEvents cmbInParts As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbKodContract As System.Windows.Forms.ComboBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmDOGOVOR_OBOROT_CONTRACT))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.RadioBtnPrintPrinter = New System.Windows.Forms.RadioButton
        Me.RadioBtnPrintWindow = New System.Windows.Forms.RadioButton
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnFindResident = New System.Windows.Forms.Button
        Me.cmbResidents = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2_2 = New System.Windows.Forms.Label
        Me.txtDEND_PO = New System.Windows.Forms.TextBox
        Me.Label2_3 = New System.Windows.Forms.Label
        Me.txtDEND_C = New System.Windows.Forms.TextBox
        Me.Label2_1 = New System.Windows.Forms.Label
        Me.btnFindDOGOVOR = New System.Windows.Forms.Button
        Me.cmbDOGOVOR = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RadiobtnAll = New System.Windows.Forms.RadioButton
        Me.RadiobtnOtr = New System.Windows.Forms.RadioButton
        Me.RadiobtnPol = New System.Windows.Forms.RadioButton
        Me.RadiobtnNul = New System.Windows.Forms.RadioButton
        Me.txtDSOST = New System.Windows.Forms.TextBox
        Me.Label3_1 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.btnFindInPart = New System.Windows.Forms.Button
        Me.cmbInParts = New System.Windows.Forms.ComboBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cmbKodContract = New System.Windows.Forms.ComboBox
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.GroupBox4.Controls.Add(Me.RadioBtnPrintPrinter)
        Me.GroupBox4.Controls.Add(Me.RadioBtnPrintWindow)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox4.Location = New System.Drawing.Point(8, 304)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox4.TabIndex = 19
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Способы печати"
        '
        'RadioBtnPrintPrinter
        '
        Me.RadioBtnPrintPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrintPrinter.Location = New System.Drawing.Point(136, 18)
        Me.RadioBtnPrintPrinter.Name = "RadioBtnPrintPrinter"
        Me.RadioBtnPrintPrinter.Size = New System.Drawing.Size(152, 17)
        Me.RadioBtnPrintPrinter.TabIndex = 21
        Me.RadioBtnPrintPrinter.Text = "Печать на принтер"
        '
        'RadioBtnPrintWindow
        '
        Me.RadioBtnPrintWindow.Checked = True
        Me.RadioBtnPrintWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioBtnPrintWindow.Location = New System.Drawing.Point(8, 18)
        Me.RadioBtnPrintWindow.Name = "RadioBtnPrintWindow"
        Me.RadioBtnPrintWindow.Size = New System.Drawing.Size(120, 17)
        Me.RadioBtnPrintWindow.TabIndex = 20
        Me.RadioBtnPrintWindow.TabStop = True
        Me.RadioBtnPrintWindow.Text = "Печать в окно"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(8, 360)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(93, 23)
        Me.btnPrint.TabIndex = 22
        Me.btnPrint.Text = "Выполнить"
        '
        'btnClose
        '
        Me.btnClose.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnClose.Location = New System.Drawing.Point(545, 360)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(93, 23)
        Me.btnClose.TabIndex = 23
        Me.btnClose.Text = "Закрыть"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.GroupBox1.Controls.Add(Me.btnFindResident)
        Me.GroupBox1.Controls.Add(Me.cmbResidents)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Участник ВЭД"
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
        Me.cmbResidents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbResidents.Location = New System.Drawing.Point(8, 16)
        Me.cmbResidents.Name = "cmbResidents"
        Me.cmbResidents.Size = New System.Drawing.Size(584, 21)
        Me.cmbResidents.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.GroupBox2.Controls.Add(Me.Label2_2)
        Me.GroupBox2.Controls.Add(Me.txtDEND_PO)
        Me.GroupBox2.Controls.Add(Me.Label2_3)
        Me.GroupBox2.Controls.Add(Me.txtDEND_C)
        Me.GroupBox2.Controls.Add(Me.Label2_1)
        Me.GroupBox2.Controls.Add(Me.btnFindDOGOVOR)
        Me.GroupBox2.Controls.Add(Me.cmbDOGOVOR)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(8, 144)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(632, 80)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Договор (контракт)"
        '
        'Label2_2
        '
        Me.Label2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_2.Location = New System.Drawing.Point(264, 48)
        Me.Label2_2.Name = "Label2_2"
        Me.Label2_2.Size = New System.Drawing.Size(16, 20)
        Me.Label2_2.TabIndex = 33
        Me.Label2_2.Text = "с"
        Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDEND_PO
        '
        Me.txtDEND_PO.Location = New System.Drawing.Point(472, 48)
        Me.txtDEND_PO.MaxLength = 10
        Me.txtDEND_PO.Name = "txtDEND_PO"
        Me.txtDEND_PO.Size = New System.Drawing.Size(120, 20)
        Me.txtDEND_PO.TabIndex = 12
        Me.txtDEND_PO.Text = ""
        '
        'Label2_3
        '
        Me.Label2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_3.Location = New System.Drawing.Point(448, 48)
        Me.Label2_3.Name = "Label2_3"
        Me.Label2_3.Size = New System.Drawing.Size(24, 20)
        Me.Label2_3.TabIndex = 32
        Me.Label2_3.Text = "по"
        Me.Label2_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDEND_C
        '
        Me.txtDEND_C.Location = New System.Drawing.Point(280, 48)
        Me.txtDEND_C.MaxLength = 10
        Me.txtDEND_C.Name = "txtDEND_C"
        Me.txtDEND_C.Size = New System.Drawing.Size(120, 20)
        Me.txtDEND_C.TabIndex = 11
        Me.txtDEND_C.Text = ""
        '
        'Label2_1
        '
        Me.Label2_1.BackColor = System.Drawing.Color.Silver
        Me.Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_1.Location = New System.Drawing.Point(8, 48)
        Me.Label2_1.Name = "Label2_1"
        Me.Label2_1.Size = New System.Drawing.Size(256, 20)
        Me.Label2_1.TabIndex = 34
        Me.Label2_1.Text = "Дата завершения исполнения обязательств"
        Me.Label2_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnFindDOGOVOR
        '
        Me.btnFindDOGOVOR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindDOGOVOR.Image = CType(resources.GetObject("btnFindDOGOVOR.Image"), System.Drawing.Image)
        Me.btnFindDOGOVOR.Location = New System.Drawing.Point(598, 16)
        Me.btnFindDOGOVOR.Name = "btnFindDOGOVOR"
        Me.btnFindDOGOVOR.Size = New System.Drawing.Size(26, 22)
        Me.btnFindDOGOVOR.TabIndex = 10
        '
        'cmbDOGOVOR
        '
        Me.cmbDOGOVOR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDOGOVOR.Location = New System.Drawing.Point(8, 16)
        Me.cmbDOGOVOR.Name = "cmbDOGOVOR"
        Me.cmbDOGOVOR.Size = New System.Drawing.Size(585, 21)
        Me.cmbDOGOVOR.TabIndex = 9
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.GroupBox3.Controls.Add(Me.RadiobtnAll)
        Me.GroupBox3.Controls.Add(Me.RadiobtnOtr)
        Me.GroupBox3.Controls.Add(Me.RadiobtnPol)
        Me.GroupBox3.Controls.Add(Me.RadiobtnNul)
        Me.GroupBox3.Controls.Add(Me.txtDSOST)
        Me.GroupBox3.Controls.Add(Me.Label3_1)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox3.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(632, 80)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = ""
        Me.GroupBox3.Text = "Расчёт оборотов"
        '
        'RadiobtnAll
        '
        Me.RadiobtnAll.Checked = True
        Me.RadiobtnAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnAll.Location = New System.Drawing.Point(8, 49)
        Me.RadiobtnAll.Name = "RadiobtnAll"
        Me.RadiobtnAll.Size = New System.Drawing.Size(112, 17)
        Me.RadiobtnAll.TabIndex = 15
        Me.RadiobtnAll.TabStop = True
        Me.RadiobtnAll.Text = "Любой"
        '
        'RadiobtnOtr
        '
        Me.RadiobtnOtr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnOtr.Location = New System.Drawing.Point(408, 49)
        Me.RadiobtnOtr.Name = "RadiobtnOtr"
        Me.RadiobtnOtr.Size = New System.Drawing.Size(111, 17)
        Me.RadiobtnOtr.TabIndex = 18
        Me.RadiobtnOtr.Text = "Отрицательный"
        '
        'RadiobtnPol
        '
        Me.RadiobtnPol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnPol.Location = New System.Drawing.Point(264, 48)
        Me.RadiobtnPol.Name = "RadiobtnPol"
        Me.RadiobtnPol.Size = New System.Drawing.Size(111, 17)
        Me.RadiobtnPol.TabIndex = 17
        Me.RadiobtnPol.Text = "Положительный"
        '
        'RadiobtnNul
        '
        Me.RadiobtnNul.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadiobtnNul.Location = New System.Drawing.Point(136, 49)
        Me.RadiobtnNul.Name = "RadiobtnNul"
        Me.RadiobtnNul.Size = New System.Drawing.Size(111, 17)
        Me.RadiobtnNul.TabIndex = 16
        Me.RadiobtnNul.Text = "Нулевой"
        '
        'txtDSOST
        '
        Me.txtDSOST.Location = New System.Drawing.Point(280, 16)
        Me.txtDSOST.MaxLength = 10
        Me.txtDSOST.Name = "txtDSOST"
        Me.txtDSOST.Size = New System.Drawing.Size(120, 20)
        Me.txtDSOST.TabIndex = 14
        Me.txtDSOST.Text = ""
        '
        'Label3_1
        '
        Me.Label3_1.BackColor = System.Drawing.Color.Silver
        Me.Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3_1.Location = New System.Drawing.Point(8, 16)
        Me.Label3_1.Name = "Label3_1"
        Me.Label3_1.Size = New System.Drawing.Size(264, 20)
        Me.Label3_1.TabIndex = 0
        Me.Label3_1.Text = "по состоянию на"
        Me.Label3_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.GroupBox5.Controls.Add(Me.btnFindInPart)
        Me.GroupBox5.Controls.Add(Me.cmbInParts)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox5.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Иностранный контрагент"
        '
        'btnFindInPart
        '
        Me.btnFindInPart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnFindInPart.Image = CType(resources.GetObject("btnFindInPart.Image"), System.Drawing.Image)
        Me.btnFindInPart.Location = New System.Drawing.Point(598, 16)
        Me.btnFindInPart.Name = "btnFindInPart"
        Me.btnFindInPart.Size = New System.Drawing.Size(26, 22)
        Me.btnFindInPart.TabIndex = 5
        '
        'cmbInParts
        '
        Me.cmbInParts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbInParts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbInParts.Location = New System.Drawing.Point(8, 16)
        Me.cmbInParts.Name = "cmbInParts"
        Me.cmbInParts.Size = New System.Drawing.Size(584, 21)
        Me.cmbInParts.TabIndex = 4
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = (CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles))
        Me.GroupBox6.Controls.Add(Me.cmbKodContract)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox6.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Вид Договора (контракта)"
        '
        'cmbKodContract
        '
        Me.cmbKodContract.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKodContract.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbKodContract.Location = New System.Drawing.Point(8, 16)
        Me.cmbKodContract.Name = "cmbKodContract"
        Me.cmbKodContract.Size = New System.Drawing.Size(584, 21)
        Me.cmbKodContract.TabIndex = 7
        '
        'FrmDOGOVOR_OBOROT_CONTRACT
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(646, 387)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDOGOVOR_OBOROT_CONTRACT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "FrmDOGOVOR_OBOROT_CONTRACT"
        Me.Text = "Расчётов оборотов по Договорам (контракты) "
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
