Imports System.Data.Odbc
Imports VB = Microsoft.VisualBasic

Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmQuery))
        Me.btnLeftAll = New System.Windows.Forms.Button
        Me.btnRight = New System.Windows.Forms.Button
        Me.btnLeft = New System.Windows.Forms.Button
        Me.ListColumnsPanel1 = New System.Windows.Forms.ListBox
        Me.TWTables = New System.Windows.Forms.TreeView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ListData = New System.Windows.Forms.ListBox
        Me.btnLookData = New System.Windows.Forms.Button
        Me.btnNextPanel1 = New System.Windows.Forms.Button
        Me.BtnCancelPanel1 = New System.Windows.Forms.Button
        Me.PanelQuery = New System.Windows.Forms.Panel
        Me.BtnBot = New System.Windows.Forms.Button
        Me.BtnTop = New System.Windows.Forms.Button
        Me.btnRightAll = New System.Windows.Forms.Button
        Me.btnDown = New System.Windows.Forms.Button
        Me.btnUp = New System.Windows.Forms.Button
        Me.BtnBackPanel1 = New System.Windows.Forms.Button
        Me.PanelUsl = New System.Windows.Forms.Panel
        Me.BtnBackPanel2 = New System.Windows.Forms.Button
        Me.BtnCancelPanel2 = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ListColumnsPanel2 = New System.Windows.Forms.ListBox
        Me.btnNextPanel2 = New System.Windows.Forms.Button
        Me.ChkAllColumns = New System.Windows.Forms.CheckBox
        Me.btnAddCondition = New System.Windows.Forms.Button
        Me.GBPanel2 = New System.Windows.Forms.GroupBox
        Me.PanelPanel2 = New System.Windows.Forms.Panel
        Me.PanelOrd = New System.Windows.Forms.Panel
        Me.btnSaveQueryAs = New System.Windows.Forms.Button
        Me.btnSaveOtchet = New System.Windows.Forms.Button
        Me.BtnBackPanel3 = New System.Windows.Forms.Button
        Me.ChkShowCaptionColumns = New System.Windows.Forms.CheckBox
        Me.BtnCancelPanel3 = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cmbOrder3 = New System.Windows.Forms.ComboBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cmbOrder2 = New System.Windows.Forms.ComboBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.cmbOrder1 = New System.Windows.Forms.ComboBox
        Me.btnOpenInExcel = New System.Windows.Forms.Button
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.rbASC3 = New System.Windows.Forms.RadioButton
        Me.rbDESC3 = New System.Windows.Forms.RadioButton
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.rbASC2 = New System.Windows.Forms.RadioButton
        Me.rbDESC2 = New System.Windows.Forms.RadioButton
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.rbASC1 = New System.Windows.Forms.RadioButton
        Me.rbDESC1 = New System.Windows.Forms.RadioButton
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.TTBtn = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.PanelQuery.SuspendLayout()
        Me.PanelUsl.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GBPanel2.SuspendLayout()
        Me.PanelOrd.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnLeftAll
        '
        Me.btnLeftAll.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnLeftAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnLeftAll.Location = New System.Drawing.Point(327, 150)
        Me.btnLeftAll.Name = "btnLeftAll"
        Me.btnLeftAll.Size = New System.Drawing.Size(26, 20)
        Me.btnLeftAll.TabIndex = 4
        Me.btnLeftAll.Text = "<<"
        '
        'btnRight
        '
        Me.btnRight.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnRight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnRight.Location = New System.Drawing.Point(325, 64)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(26, 20)
        Me.btnRight.TabIndex = 2
        Me.btnRight.Text = ">"
        '
        'btnLeft
        '
        Me.btnLeft.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnLeft.Location = New System.Drawing.Point(325, 109)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(26, 20)
        Me.btnLeft.TabIndex = 3
        Me.btnLeft.Text = "<"
        '
        'ListColumnsPanel1
        '
        Me.ListColumnsPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListColumnsPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ListColumnsPanel1.HorizontalScrollbar = True
        Me.ListColumnsPanel1.Location = New System.Drawing.Point(8, 16)
        Me.ListColumnsPanel1.Name = "ListColumnsPanel1"
        Me.ListColumnsPanel1.Size = New System.Drawing.Size(228, 160)
        Me.ListColumnsPanel1.TabIndex = 5
        '
        'TWTables
        '
        Me.TWTables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TWTables.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TWTables.ImageIndex = -1
        Me.TWTables.Location = New System.Drawing.Point(8, 16)
        Me.TWTables.Name = "TWTables"
        Me.TWTables.SelectedImageIndex = -1
        Me.TWTables.Size = New System.Drawing.Size(297, 162)
        Me.TWTables.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TWTables)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(316, 186)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Имеющиеся источники информации "
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.ListColumnsPanel1)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox2.Location = New System.Drawing.Point(359, 1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(248, 185)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Выбранные столбцы"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.ListData)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox3.Location = New System.Drawing.Point(0, 185)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(316, 82)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Данные  столбца"
        '
        'ListData
        '
        Me.ListData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ListData.Location = New System.Drawing.Point(8, 16)
        Me.ListData.Name = "ListData"
        Me.ListData.Size = New System.Drawing.Size(297, 56)
        Me.ListData.TabIndex = 8
        '
        'btnLookData
        '
        Me.btnLookData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLookData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnLookData.Location = New System.Drawing.Point(10, 274)
        Me.btnLookData.Name = "btnLookData"
        Me.btnLookData.Size = New System.Drawing.Size(93, 23)
        Me.btnLookData.TabIndex = 9
        Me.btnLookData.Text = "Просмотр"
        '
        'btnNextPanel1
        '
        Me.btnNextPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNextPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnNextPanel1.Location = New System.Drawing.Point(447, 274)
        Me.btnNextPanel1.Name = "btnNextPanel1"
        Me.btnNextPanel1.Size = New System.Drawing.Size(93, 23)
        Me.btnNextPanel1.TabIndex = 11
        Me.btnNextPanel1.Text = "Далее >>"
        '
        'BtnCancelPanel1
        '
        Me.BtnCancelPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancelPanel1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancelPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnCancelPanel1.Location = New System.Drawing.Point(547, 274)
        Me.BtnCancelPanel1.Name = "BtnCancelPanel1"
        Me.BtnCancelPanel1.Size = New System.Drawing.Size(93, 23)
        Me.BtnCancelPanel1.TabIndex = 12
        Me.BtnCancelPanel1.Text = "Отмена"
        '
        'PanelQuery
        '
        Me.PanelQuery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelQuery.Controls.Add(Me.BtnBot)
        Me.PanelQuery.Controls.Add(Me.BtnTop)
        Me.PanelQuery.Controls.Add(Me.btnRightAll)
        Me.PanelQuery.Controls.Add(Me.btnDown)
        Me.PanelQuery.Controls.Add(Me.btnUp)
        Me.PanelQuery.Controls.Add(Me.BtnBackPanel1)
        Me.PanelQuery.Controls.Add(Me.btnLookData)
        Me.PanelQuery.Controls.Add(Me.GroupBox3)
        Me.PanelQuery.Controls.Add(Me.GroupBox1)
        Me.PanelQuery.Controls.Add(Me.btnLeft)
        Me.PanelQuery.Controls.Add(Me.btnRight)
        Me.PanelQuery.Controls.Add(Me.btnLeftAll)
        Me.PanelQuery.Controls.Add(Me.BtnCancelPanel1)
        Me.PanelQuery.Controls.Add(Me.btnNextPanel1)
        Me.PanelQuery.Controls.Add(Me.GroupBox2)
        Me.PanelQuery.Location = New System.Drawing.Point(8, 8)
        Me.PanelQuery.Name = "PanelQuery"
        Me.PanelQuery.Size = New System.Drawing.Size(650, 304)
        Me.PanelQuery.TabIndex = 22
        '
        'BtnBot
        '
        Me.BtnBot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnBot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnBot.Image = CType(resources.GetObject("BtnBot.Image"), System.Drawing.Image)
        Me.BtnBot.Location = New System.Drawing.Point(615, 150)
        Me.BtnBot.Name = "BtnBot"
        Me.BtnBot.Size = New System.Drawing.Size(26, 20)
        Me.BtnBot.TabIndex = 24
        '
        'BtnTop
        '
        Me.BtnTop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnTop.Image = CType(resources.GetObject("BtnTop.Image"), System.Drawing.Image)
        Me.BtnTop.Location = New System.Drawing.Point(614, 23)
        Me.BtnTop.Name = "BtnTop"
        Me.BtnTop.Size = New System.Drawing.Size(26, 20)
        Me.BtnTop.TabIndex = 23
        '
        'btnRightAll
        '
        Me.btnRightAll.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnRightAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnRightAll.Location = New System.Drawing.Point(326, 23)
        Me.btnRightAll.Name = "btnRightAll"
        Me.btnRightAll.Size = New System.Drawing.Size(26, 20)
        Me.btnRightAll.TabIndex = 22
        Me.btnRightAll.Text = ">>"
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.Location = New System.Drawing.Point(615, 109)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(26, 20)
        Me.btnDown.TabIndex = 21
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.Location = New System.Drawing.Point(615, 64)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(26, 20)
        Me.btnUp.TabIndex = 20
        '
        'BtnBackPanel1
        '
        Me.BtnBackPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnBackPanel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnBackPanel1.Location = New System.Drawing.Point(347, 274)
        Me.BtnBackPanel1.Name = "BtnBackPanel1"
        Me.BtnBackPanel1.Size = New System.Drawing.Size(93, 23)
        Me.BtnBackPanel1.TabIndex = 10
        Me.BtnBackPanel1.Text = "<< Назад"
        Me.BtnBackPanel1.Visible = False
        '
        'PanelUsl
        '
        Me.PanelUsl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelUsl.Controls.Add(Me.BtnBackPanel2)
        Me.PanelUsl.Controls.Add(Me.BtnCancelPanel2)
        Me.PanelUsl.Controls.Add(Me.GroupBox4)
        Me.PanelUsl.Controls.Add(Me.btnNextPanel2)
        Me.PanelUsl.Controls.Add(Me.ChkAllColumns)
        Me.PanelUsl.Controls.Add(Me.btnAddCondition)
        Me.PanelUsl.Controls.Add(Me.GBPanel2)
        Me.PanelUsl.Location = New System.Drawing.Point(8, 320)
        Me.PanelUsl.Name = "PanelUsl"
        Me.PanelUsl.Size = New System.Drawing.Size(650, 304)
        Me.PanelUsl.TabIndex = 23
        '
        'BtnBackPanel2
        '
        Me.BtnBackPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnBackPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnBackPanel2.Location = New System.Drawing.Point(346, 274)
        Me.BtnBackPanel2.Name = "BtnBackPanel2"
        Me.BtnBackPanel2.Size = New System.Drawing.Size(93, 23)
        Me.BtnBackPanel2.TabIndex = 15
        Me.BtnBackPanel2.Text = "<< Назад"
        '
        'BtnCancelPanel2
        '
        Me.BtnCancelPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancelPanel2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancelPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnCancelPanel2.Location = New System.Drawing.Point(547, 274)
        Me.BtnCancelPanel2.Name = "BtnCancelPanel2"
        Me.BtnCancelPanel2.Size = New System.Drawing.Size(93, 23)
        Me.BtnCancelPanel2.TabIndex = 17
        Me.BtnCancelPanel2.Text = "Отмена"
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.ListColumnsPanel2)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(272, 232)
        Me.GroupBox4.TabIndex = 23
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Столбцы запроса"
        '
        'ListColumnsPanel2
        '
        Me.ListColumnsPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListColumnsPanel2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ListColumnsPanel2.HorizontalScrollbar = True
        Me.ListColumnsPanel2.Location = New System.Drawing.Point(8, 16)
        Me.ListColumnsPanel2.Name = "ListColumnsPanel2"
        Me.ListColumnsPanel2.Size = New System.Drawing.Size(256, 199)
        Me.ListColumnsPanel2.TabIndex = 13
        '
        'btnNextPanel2
        '
        Me.btnNextPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNextPanel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnNextPanel2.Location = New System.Drawing.Point(447, 274)
        Me.btnNextPanel2.Name = "btnNextPanel2"
        Me.btnNextPanel2.Size = New System.Drawing.Size(93, 23)
        Me.btnNextPanel2.TabIndex = 16
        Me.btnNextPanel2.Text = "Далее >>"
        '
        'ChkAllColumns
        '
        Me.ChkAllColumns.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ChkAllColumns.Location = New System.Drawing.Point(8, 272)
        Me.ChkAllColumns.Name = "ChkAllColumns"
        Me.ChkAllColumns.Size = New System.Drawing.Size(152, 24)
        Me.ChkAllColumns.TabIndex = 21
        Me.ChkAllColumns.Text = "Показать все столбцы"
        Me.ChkAllColumns.Visible = False
        '
        'btnAddCondition
        '
        Me.btnAddCondition.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddCondition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnAddCondition.Location = New System.Drawing.Point(282, 240)
        Me.btnAddCondition.Name = "btnAddCondition"
        Me.btnAddCondition.Size = New System.Drawing.Size(120, 23)
        Me.btnAddCondition.TabIndex = 14
        Me.btnAddCondition.Text = "Добавить условие"
        '
        'GBPanel2
        '
        Me.GBPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBPanel2.Controls.Add(Me.PanelPanel2)
        Me.GBPanel2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GBPanel2.Location = New System.Drawing.Point(280, 0)
        Me.GBPanel2.Name = "GBPanel2"
        Me.GBPanel2.Size = New System.Drawing.Size(360, 232)
        Me.GBPanel2.TabIndex = 19
        Me.GBPanel2.TabStop = False
        '
        'PanelPanel2
        '
        Me.PanelPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelPanel2.AutoScroll = True
        Me.PanelPanel2.Location = New System.Drawing.Point(3, 16)
        Me.PanelPanel2.Name = "PanelPanel2"
        Me.PanelPanel2.Size = New System.Drawing.Size(354, 213)
        Me.PanelPanel2.TabIndex = 11
        '
        'PanelOrd
        '
        Me.PanelOrd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelOrd.Controls.Add(Me.btnSaveQueryAs)
        Me.PanelOrd.Controls.Add(Me.btnSaveOtchet)
        Me.PanelOrd.Controls.Add(Me.BtnBackPanel3)
        Me.PanelOrd.Controls.Add(Me.ChkShowCaptionColumns)
        Me.PanelOrd.Controls.Add(Me.BtnCancelPanel3)
        Me.PanelOrd.Controls.Add(Me.GroupBox6)
        Me.PanelOrd.Controls.Add(Me.GroupBox5)
        Me.PanelOrd.Controls.Add(Me.GroupBox7)
        Me.PanelOrd.Controls.Add(Me.btnOpenInExcel)
        Me.PanelOrd.Controls.Add(Me.GroupBox8)
        Me.PanelOrd.Controls.Add(Me.GroupBox9)
        Me.PanelOrd.Controls.Add(Me.GroupBox10)
        Me.PanelOrd.Location = New System.Drawing.Point(8, 632)
        Me.PanelOrd.Name = "PanelOrd"
        Me.PanelOrd.Size = New System.Drawing.Size(650, 304)
        Me.PanelOrd.TabIndex = 24
        '
        'btnSaveQueryAs
        '
        Me.btnSaveQueryAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveQueryAs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSaveQueryAs.Image = CType(resources.GetObject("btnSaveQueryAs.Image"), System.Drawing.Image)
        Me.btnSaveQueryAs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveQueryAs.Location = New System.Drawing.Point(296, 274)
        Me.btnSaveQueryAs.Name = "btnSaveQueryAs"
        Me.btnSaveQueryAs.Size = New System.Drawing.Size(144, 23)
        Me.btnSaveQueryAs.TabIndex = 33
        Me.btnSaveQueryAs.Text = "    Сохранить как ..."
        '
        'btnSaveOtchet
        '
        Me.btnSaveOtchet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveOtchet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSaveOtchet.Image = CType(resources.GetObject("btnSaveOtchet.Image"), System.Drawing.Image)
        Me.btnSaveOtchet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaveOtchet.Location = New System.Drawing.Point(192, 274)
        Me.btnSaveOtchet.Name = "btnSaveOtchet"
        Me.btnSaveOtchet.Size = New System.Drawing.Size(93, 23)
        Me.btnSaveOtchet.TabIndex = 22
        Me.btnSaveOtchet.Text = "    Сохранить"
        '
        'BtnBackPanel3
        '
        Me.BtnBackPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnBackPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnBackPanel3.Location = New System.Drawing.Point(88, 274)
        Me.BtnBackPanel3.Name = "BtnBackPanel3"
        Me.BtnBackPanel3.Size = New System.Drawing.Size(93, 23)
        Me.BtnBackPanel3.TabIndex = 21
        Me.BtnBackPanel3.Text = "<< Назад"
        '
        'ChkShowCaptionColumns
        '
        Me.ChkShowCaptionColumns.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ChkShowCaptionColumns.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ChkShowCaptionColumns.Location = New System.Drawing.Point(16, 240)
        Me.ChkShowCaptionColumns.Name = "ChkShowCaptionColumns"
        Me.ChkShowCaptionColumns.Size = New System.Drawing.Size(184, 24)
        Me.ChkShowCaptionColumns.TabIndex = 32
        Me.ChkShowCaptionColumns.Text = "Вывести названия столбцов"
        '
        'BtnCancelPanel3
        '
        Me.BtnCancelPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancelPanel3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancelPanel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BtnCancelPanel3.Location = New System.Drawing.Point(545, 274)
        Me.BtnCancelPanel3.Name = "BtnCancelPanel3"
        Me.BtnCancelPanel3.Size = New System.Drawing.Size(93, 23)
        Me.BtnCancelPanel3.TabIndex = 24
        Me.BtnCancelPanel3.Text = "Отмена"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.cmbOrder3)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox6.Location = New System.Drawing.Point(16, 176)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(376, 56)
        Me.GroupBox6.TabIndex = 30
        Me.GroupBox6.TabStop = False
        '
        'cmbOrder3
        '
        Me.cmbOrder3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbOrder3.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOrder3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrder3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbOrder3.Location = New System.Drawing.Point(8, 16)
        Me.cmbOrder3.Name = "cmbOrder3"
        Me.cmbOrder3.Size = New System.Drawing.Size(352, 21)
        Me.cmbOrder3.TabIndex = 20
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.cmbOrder2)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox5.Location = New System.Drawing.Point(16, 96)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(376, 56)
        Me.GroupBox5.TabIndex = 29
        Me.GroupBox5.TabStop = False
        '
        'cmbOrder2
        '
        Me.cmbOrder2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbOrder2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOrder2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrder2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbOrder2.Location = New System.Drawing.Point(8, 16)
        Me.cmbOrder2.Name = "cmbOrder2"
        Me.cmbOrder2.Size = New System.Drawing.Size(352, 21)
        Me.cmbOrder2.TabIndex = 19
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.cmbOrder1)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox7.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(376, 56)
        Me.GroupBox7.TabIndex = 28
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Сортировать по"
        '
        'cmbOrder1
        '
        Me.cmbOrder1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbOrder1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmbOrder1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrder1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbOrder1.Location = New System.Drawing.Point(8, 16)
        Me.cmbOrder1.Name = "cmbOrder1"
        Me.cmbOrder1.Size = New System.Drawing.Size(352, 21)
        Me.cmbOrder1.TabIndex = 18
        '
        'btnOpenInExcel
        '
        Me.btnOpenInExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenInExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnOpenInExcel.Image = CType(resources.GetObject("btnOpenInExcel.Image"), System.Drawing.Image)
        Me.btnOpenInExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOpenInExcel.Location = New System.Drawing.Point(445, 274)
        Me.btnOpenInExcel.Name = "btnOpenInExcel"
        Me.btnOpenInExcel.Size = New System.Drawing.Size(93, 23)
        Me.btnOpenInExcel.TabIndex = 23
        Me.btnOpenInExcel.Text = "    Показать"
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.rbASC3)
        Me.GroupBox8.Controls.Add(Me.rbDESC3)
        Me.GroupBox8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox8.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox8.Location = New System.Drawing.Point(416, 176)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(224, 56)
        Me.GroupBox8.TabIndex = 26
        Me.GroupBox8.TabStop = False
        '
        'rbASC3
        '
        Me.rbASC3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbASC3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbASC3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbASC3.Location = New System.Drawing.Point(8, 16)
        Me.rbASC3.Name = "rbASC3"
        Me.rbASC3.Size = New System.Drawing.Size(192, 16)
        Me.rbASC3.TabIndex = 1
        Me.rbASC3.Text = "по возрастанию"
        '
        'rbDESC3
        '
        Me.rbDESC3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbDESC3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbDESC3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbDESC3.Location = New System.Drawing.Point(8, 32)
        Me.rbDESC3.Name = "rbDESC3"
        Me.rbDESC3.Size = New System.Drawing.Size(176, 16)
        Me.rbDESC3.TabIndex = 2
        Me.rbDESC3.Text = "по убыванию"
        '
        'GroupBox9
        '
        Me.GroupBox9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox9.Controls.Add(Me.rbASC2)
        Me.GroupBox9.Controls.Add(Me.rbDESC2)
        Me.GroupBox9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox9.Location = New System.Drawing.Point(416, 96)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(224, 56)
        Me.GroupBox9.TabIndex = 25
        Me.GroupBox9.TabStop = False
        '
        'rbASC2
        '
        Me.rbASC2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbASC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbASC2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbASC2.Location = New System.Drawing.Point(8, 16)
        Me.rbASC2.Name = "rbASC2"
        Me.rbASC2.Size = New System.Drawing.Size(192, 16)
        Me.rbASC2.TabIndex = 1
        Me.rbASC2.Text = "по возрастанию"
        '
        'rbDESC2
        '
        Me.rbDESC2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbDESC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbDESC2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbDESC2.Location = New System.Drawing.Point(8, 32)
        Me.rbDESC2.Name = "rbDESC2"
        Me.rbDESC2.Size = New System.Drawing.Size(184, 16)
        Me.rbDESC2.TabIndex = 2
        Me.rbDESC2.Text = "по убыванию"
        '
        'GroupBox10
        '
        Me.GroupBox10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox10.Controls.Add(Me.rbASC1)
        Me.GroupBox10.Controls.Add(Me.rbDESC1)
        Me.GroupBox10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox10.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GroupBox10.Location = New System.Drawing.Point(416, 8)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(224, 56)
        Me.GroupBox10.TabIndex = 24
        Me.GroupBox10.TabStop = False
        '
        'rbASC1
        '
        Me.rbASC1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbASC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbASC1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbASC1.Location = New System.Drawing.Point(8, 16)
        Me.rbASC1.Name = "rbASC1"
        Me.rbASC1.Size = New System.Drawing.Size(192, 16)
        Me.rbASC1.TabIndex = 1
        Me.rbASC1.Text = "по возрастанию"
        '
        'rbDESC1
        '
        Me.rbDESC1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rbDESC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.rbDESC1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbDESC1.Location = New System.Drawing.Point(8, 32)
        Me.rbDESC1.Name = "rbDESC1"
        Me.rbDESC1.Size = New System.Drawing.Size(184, 16)
        Me.rbDESC1.TabIndex = 2
        Me.rbDESC1.Text = "по убыванию"
        '
        'frmQuery
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(656, 325)
        Me.Controls.Add(Me.PanelOrd)
        Me.Controls.Add(Me.PanelUsl)
        Me.Controls.Add(Me.PanelQuery)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(664, 352)
        Me.Name = "frmQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Создание запроса: выбор столбцов"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.PanelQuery.ResumeLayout(False)
        Me.PanelUsl.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GBPanel2.ResumeLayout(False)
        Me.PanelOrd.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
