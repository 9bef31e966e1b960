Option Strict Off
Option Explicit On


Partial Class FrmLoadKurs
	Inherits System.Windows.Forms.Form

	'Форма переопределяет dispose для очистки списка компонентов.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Является обязательной для конструктора форм Windows
	Private components As System.ComponentModel.IContainer

	'Примечание: следующая процедура является обязательной для конструктора форм Windows
	'Для ее изменения используйте конструктор форм Windows.
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents BtnOpen As System.Windows.Forms.Button
	Friend WithEvents BtnLoad As System.Windows.Forms.Button
	Friend WithEvents TBProt As System.Windows.Forms.TextBox
	Friend WithEvents OpFD As System.Windows.Forms.OpenFileDialog
	Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents BtnExit As System.Windows.Forms.Button
	Friend WithEvents LblADD As System.Windows.Forms.Label
	Friend WithEvents LblADD_COUNT As System.Windows.Forms.Label
	Friend WithEvents LblUPDATE As System.Windows.Forms.Label
	Friend WithEvents LblUPDATE_COUNT As System.Windows.Forms.Label
	Friend WithEvents LblERROR As System.Windows.Forms.Label
	Friend WithEvents LblERROR_COUNT As System.Windows.Forms.Label
	Friend WithEvents LblAll As System.Windows.Forms.Label
	Friend WithEvents LblAll_COUNT As System.Windows.Forms.Label
	Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmLoadKurs))
		Me.Label1 = New System.Windows.Forms.Label
		Me.BtnOpen = New System.Windows.Forms.Button
		Me.BtnLoad = New System.Windows.Forms.Button
		Me.TBProt = New System.Windows.Forms.TextBox
		Me.LblADD = New System.Windows.Forms.Label
		Me.LblUPDATE = New System.Windows.Forms.Label
		Me.OpFD = New System.Windows.Forms.OpenFileDialog
		Me.LblAll = New System.Windows.Forms.Label
		Me.TextBox1 = New System.Windows.Forms.TextBox
		Me.BtnExit = New System.Windows.Forms.Button
		Me.Label5 = New System.Windows.Forms.Label
		Me.LblERROR = New System.Windows.Forms.Label
		Me.LblADD_COUNT = New System.Windows.Forms.Label
		Me.LblERROR_COUNT = New System.Windows.Forms.Label
		Me.LblUPDATE_COUNT = New System.Windows.Forms.Label
		Me.LblAll_COUNT = New System.Windows.Forms.Label
		Me.ProgressBar = New System.Windows.Forms.ProgressBar
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label1.Location = New System.Drawing.Point(8, 8)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(264, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "DBF-файл с курсами валют по датам :"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'BtnOpen
		'
		Me.BtnOpen.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.BtnOpen.BackColor = System.Drawing.SystemColors.Control
		Me.BtnOpen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.BtnOpen.Image = CType(resources.GetObject("BtnOpen.Image"), System.Drawing.Image)
		Me.BtnOpen.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.BtnOpen.Location = New System.Drawing.Point(474, 24)
		Me.BtnOpen.Name = "BtnOpen"
		Me.BtnOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BtnOpen.Size = New System.Drawing.Size(128, 24)
		Me.BtnOpen.TabIndex = 1
		Me.BtnOpen.Text = "Выбрать файл"
		'
		'BtnLoad
		'
		Me.BtnLoad.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
		Me.BtnLoad.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.BtnLoad.Image = CType(resources.GetObject("BtnLoad.Image"), System.Drawing.Image)
		Me.BtnLoad.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.BtnLoad.Location = New System.Drawing.Point(474, 80)
		Me.BtnLoad.Name = "BtnLoad"
		Me.BtnLoad.Size = New System.Drawing.Size(128, 24)
		Me.BtnLoad.TabIndex = 2
		Me.BtnLoad.Text = "Загрузить курсы"
		'
		'TBProt
		'
		Me.TBProt.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right)
		Me.TBProt.Location = New System.Drawing.Point(8, 80)
		Me.TBProt.Multiline = True
		Me.TBProt.Name = "TBProt"
		Me.TBProt.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.TBProt.Size = New System.Drawing.Size(458, 208)
		Me.TBProt.TabIndex = 4
		Me.TBProt.Text = ""
		'
		'LblADD
		'
		Me.LblADD.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.LblADD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.LblADD.Location = New System.Drawing.Point(272, 296)
		Me.LblADD.Name = "LblADD"
		Me.LblADD.Size = New System.Drawing.Size(120, 16)
		Me.LblADD.TabIndex = 5
		Me.LblADD.Text = "Добавлено записей:"
		Me.LblADD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'LblUPDATE
		'
		Me.LblUPDATE.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.LblUPDATE.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.LblUPDATE.Location = New System.Drawing.Point(272, 312)
		Me.LblUPDATE.Name = "LblUPDATE"
		Me.LblUPDATE.Size = New System.Drawing.Size(118, 16)
		Me.LblUPDATE.TabIndex = 6
		Me.LblUPDATE.Text = "Обновлено курсов:"
		Me.LblUPDATE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'OpFD
		'
		Me.OpFD.Filter = " Курсы валют за день (CURCOURS.DBF)|CURCOURS.DBF|Курсы валют (VALUTA.DBF)|VAL" & _
		"UTA.DBF|Все файлы (*.*)|*.*"
		Me.OpFD.Title = "Выбор файла курсов валют"
		'
		'LblAll
		'
		Me.LblAll.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
		Me.LblAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.LblAll.Location = New System.Drawing.Point(8, 296)
		Me.LblAll.Name = "LblAll"
		Me.LblAll.Size = New System.Drawing.Size(88, 16)
		Me.LblAll.TabIndex = 7
		Me.LblAll.Text = "Всего записей:"
		Me.LblAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'TextBox1
		'
		Me.TextBox1.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
		Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.TextBox1.Location = New System.Drawing.Point(8, 24)
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.ReadOnly = True
		Me.TextBox1.Size = New System.Drawing.Size(458, 20)
		Me.TextBox1.TabIndex = 8
		Me.TextBox1.Text = ""
		'
		'BtnExit
		'
		Me.BtnExit.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BtnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.BtnExit.Image = CType(resources.GetObject("BtnExit.Image"), System.Drawing.Image)
		Me.BtnExit.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.BtnExit.Location = New System.Drawing.Point(474, 320)
		Me.BtnExit.Name = "BtnExit"
		Me.BtnExit.Size = New System.Drawing.Size(128, 24)
		Me.BtnExit.TabIndex = 9
		Me.BtnExit.Text = "Выход"
		'
		'Label5
		'
		Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.Label5.ImageAlign = System.Drawing.ContentAlignment.TopLeft
		Me.Label5.Location = New System.Drawing.Point(8, 64)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(288, 16)
		Me.Label5.TabIndex = 10
		Me.Label5.Text = "Протокол загрузки курсов валют по датам :"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'LblERROR
		'
		Me.LblERROR.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.LblERROR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.LblERROR.Location = New System.Drawing.Point(272, 328)
		Me.LblERROR.Name = "LblERROR"
		Me.LblERROR.Size = New System.Drawing.Size(118, 16)
		Me.LblERROR.TabIndex = 11
		Me.LblERROR.Text = "Отвергнуто курсов:"
		Me.LblERROR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'LblADD_COUNT
		'
		Me.LblADD_COUNT.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.LblADD_COUNT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.LblADD_COUNT.Location = New System.Drawing.Point(394, 296)
		Me.LblADD_COUNT.Name = "LblADD_COUNT"
		Me.LblADD_COUNT.Size = New System.Drawing.Size(64, 16)
		Me.LblADD_COUNT.TabIndex = 12
		Me.LblADD_COUNT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'LblERROR_COUNT
		'
		Me.LblERROR_COUNT.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.LblERROR_COUNT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.LblERROR_COUNT.Location = New System.Drawing.Point(394, 328)
		Me.LblERROR_COUNT.Name = "LblERROR_COUNT"
		Me.LblERROR_COUNT.Size = New System.Drawing.Size(64, 16)
		Me.LblERROR_COUNT.TabIndex = 13
		Me.LblERROR_COUNT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'LblUPDATE_COUNT
		'
		Me.LblUPDATE_COUNT.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.LblUPDATE_COUNT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.LblUPDATE_COUNT.Location = New System.Drawing.Point(394, 312)
		Me.LblUPDATE_COUNT.Name = "LblUPDATE_COUNT"
		Me.LblUPDATE_COUNT.Size = New System.Drawing.Size(64, 16)
		Me.LblUPDATE_COUNT.TabIndex = 14
		Me.LblUPDATE_COUNT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'LblAll_COUNT
		'
		Me.LblAll_COUNT.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.LblAll_COUNT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
		Me.LblAll_COUNT.Location = New System.Drawing.Point(104, 296)
		Me.LblAll_COUNT.Name = "LblAll_COUNT"
		Me.LblAll_COUNT.Size = New System.Drawing.Size(96, 16)
		Me.LblAll_COUNT.TabIndex = 15
		Me.LblAll_COUNT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'ProgressBar
		'
		Me.ProgressBar.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.ProgressBar.Location = New System.Drawing.Point(0, 357)
		Me.ProgressBar.Name = "ProgressBar"
		Me.ProgressBar.Size = New System.Drawing.Size(608, 24)
		Me.ProgressBar.TabIndex = 24
		'
		'FrmLoadKurs
		'
		Me.AcceptButton = Me.BtnOpen
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.BtnExit
		Me.ClientSize = New System.Drawing.Size(608, 381)
		Me.Controls.Add(Me.ProgressBar)
		Me.Controls.Add(Me.LblAll_COUNT)
		Me.Controls.Add(Me.LblUPDATE_COUNT)
		Me.Controls.Add(Me.LblERROR_COUNT)
		Me.Controls.Add(Me.LblADD_COUNT)
		Me.Controls.Add(Me.LblERROR)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.BtnExit)
		Me.Controls.Add(Me.TextBox1)
		Me.Controls.Add(Me.TBProt)
		Me.Controls.Add(Me.LblAll)
		Me.Controls.Add(Me.LblUPDATE)
		Me.Controls.Add(Me.LblADD)
		Me.Controls.Add(Me.BtnLoad)
		Me.Controls.Add(Me.BtnOpen)
		Me.Controls.Add(Me.Label1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(535, 306)
		Me.Name = "FrmLoadKurs"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Загрузка курсов валют по датам из DBF-файла"
		Me.ResumeLayout(False)

	End Sub

End Class
