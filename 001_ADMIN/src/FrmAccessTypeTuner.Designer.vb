<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAccessTypeTuner
    Inherits System.Windows.Forms.Form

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

    Friend WithEvents cmbAccessTypes As System.Windows.Forms.ComboBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCheckAll As System.Windows.Forms.Button
    Friend WithEvents btnUnCheckAll As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents tabMnu As System.Windows.Forms.TabPage
    Friend WithEvents tabDoc As System.Windows.Forms.TabPage
    Friend WithEvents TabControlParams As System.Windows.Forms.TabControl
    Friend WithEvents ToolTipComment As System.Windows.Forms.ToolTip
    Friend WithEvents GrpAccessType As System.Windows.Forms.GroupBox
    Friend WithEvents tabNotVisible As System.Windows.Forms.TabPage
    Friend WithEvents CntMnuParam As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCheck As System.Windows.Forms.MenuItem
    Friend WithEvents ImageListTree As System.Windows.Forms.ImageList
    Friend WithEvents mnuTreeCheck As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTreeUncheck As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSeparator As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSeparator1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExpandAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCollapseAll As System.Windows.Forms.MenuItem
    Friend WithEvents btnDocTuner As System.Windows.Forms.Button
    Friend WithEvents ImageListTab As System.Windows.Forms.ImageList
    Friend WithEvents treeMnu As ADMIN.TreeViewExtended
    Friend WithEvents treeDoc As ADMIN.TreeViewExtended
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents tabUsers As System.Windows.Forms.TabPage
    Friend WithEvents btnSave_Users As System.Windows.Forms.Button
    Friend WithEvents btnExit_Users As System.Windows.Forms.Button
    Friend WithEvents GrpUsers As System.Windows.Forms.GroupBox
    Friend WithEvents chkAllUsers As System.Windows.Forms.CheckBox
    Friend WithEvents gridUsers As ADMIN.DataGridExtended
    Friend WithEvents btnDel_Users As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmAccessTypeTuner))
        Me.cmbAccessTypes = New System.Windows.Forms.ComboBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnCheckAll = New System.Windows.Forms.Button
        Me.ImageListTree = New System.Windows.Forms.ImageList(Me.components)
        Me.btnUnCheckAll = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.TabControlParams = New System.Windows.Forms.TabControl
        Me.tabNotVisible = New System.Windows.Forms.TabPage
        Me.tabMnu = New System.Windows.Forms.TabPage
        Me.treeMnu = New ADMIN.TreeViewExtended
        Me.CntMnuParam = New System.Windows.Forms.ContextMenu
        Me.mnuCheck = New System.Windows.Forms.MenuItem
        Me.mnuSeparator = New System.Windows.Forms.MenuItem
        Me.mnuTreeCheck = New System.Windows.Forms.MenuItem
        Me.mnuTreeUncheck = New System.Windows.Forms.MenuItem
        Me.mnuSeparator1 = New System.Windows.Forms.MenuItem
        Me.mnuExpandAll = New System.Windows.Forms.MenuItem
        Me.mnuCollapseAll = New System.Windows.Forms.MenuItem
        Me.btnDocTuner = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.tabDoc = New System.Windows.Forms.TabPage
        Me.treeDoc = New ADMIN.TreeViewExtended
        Me.tabUsers = New System.Windows.Forms.TabPage
        Me.btnDel_Users = New System.Windows.Forms.Button
        Me.GrpUsers = New System.Windows.Forms.GroupBox
        Me.chkAllUsers = New System.Windows.Forms.CheckBox
        Me.gridUsers = New ADMIN.DataGridExtended
        Me.btnExit_Users = New System.Windows.Forms.Button
        Me.btnSave_Users = New System.Windows.Forms.Button
        Me.ImageListTab = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipComment = New System.Windows.Forms.ToolTip(Me.components)
        Me.GrpAccessType = New System.Windows.Forms.GroupBox
        Me.TabControlParams.SuspendLayout()
        Me.tabMnu.SuspendLayout()
        Me.tabDoc.SuspendLayout()
        Me.tabUsers.SuspendLayout()
        Me.GrpUsers.SuspendLayout()
        CType(Me.gridUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpAccessType.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbAccessTypes
        '
        Me.cmbAccessTypes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbAccessTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccessTypes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.cmbAccessTypes.Location = New System.Drawing.Point(8, 17)
        Me.cmbAccessTypes.Name = "cmbAccessTypes"
        Me.cmbAccessTypes.Size = New System.Drawing.Size(672, 21)
        Me.cmbAccessTypes.TabIndex = 1
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(8, 376)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(93, 23)
        Me.btnSave.TabIndex = 15
        Me.btnSave.Text = "Сохранить"
        '
        'btnCheckAll
        '
        Me.btnCheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCheckAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCheckAll.ImageIndex = 2
        Me.btnCheckAll.ImageList = Me.ImageListTree
        Me.btnCheckAll.Location = New System.Drawing.Point(8, 336)
        Me.btnCheckAll.Name = "btnCheckAll"
        Me.btnCheckAll.Size = New System.Drawing.Size(256, 23)
        Me.btnCheckAll.TabIndex = 12
        Me.btnCheckAll.Text = "Сделать  все  пункты меню  доступными   "
        Me.btnCheckAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ImageListTree
        '
        Me.ImageListTree.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageListTree.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListTree.ImageStream = CType(resources.GetObject("ImageListTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTree.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnUnCheckAll
        '
        Me.btnUnCheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUnCheckAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUnCheckAll.ImageIndex = 1
        Me.btnUnCheckAll.ImageList = Me.ImageListTree
        Me.btnUnCheckAll.Location = New System.Drawing.Point(280, 336)
        Me.btnUnCheckAll.Name = "btnUnCheckAll"
        Me.btnUnCheckAll.Size = New System.Drawing.Size(272, 23)
        Me.btnUnCheckAll.TabIndex = 13
        Me.btnUnCheckAll.Text = "Сделать  все  пункты меню  недоступными   "
        Me.btnUnCheckAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Image = CType(resources.GetObject("btnDelete.Image"), System.Drawing.Image)
        Me.btnDelete.Location = New System.Drawing.Point(768, 16)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(28, 23)
        Me.btnDelete.TabIndex = 4
        Me.ToolTipComment.SetToolTip(Me.btnDelete, "Удалить тип доступа")
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold)
        Me.btnAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAdd.Location = New System.Drawing.Point(688, 16)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(28, 23)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "+"
        Me.ToolTipComment.SetToolTip(Me.btnAdd, "Добавить тип доступа")
        '
        'btnEdit
        '
        Me.btnEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.Location = New System.Drawing.Point(728, 16)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(28, 23)
        Me.btnEdit.TabIndex = 3
        Me.ToolTipComment.SetToolTip(Me.btnEdit, "Изменить название типа доступа")
        '
        'TabControlParams
        '
        Me.TabControlParams.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlParams.Controls.Add(Me.tabNotVisible)
        Me.TabControlParams.Controls.Add(Me.tabMnu)
        Me.TabControlParams.Controls.Add(Me.tabDoc)
        Me.TabControlParams.Controls.Add(Me.tabUsers)
        Me.TabControlParams.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabControlParams.ImageList = Me.ImageListTab
        Me.TabControlParams.Location = New System.Drawing.Point(8, 56)
        Me.TabControlParams.Name = "TabControlParams"
        Me.TabControlParams.SelectedIndex = 0
        Me.TabControlParams.Size = New System.Drawing.Size(808, 432)
        Me.TabControlParams.TabIndex = 9
        '
        'tabNotVisible
        '
        Me.tabNotVisible.Location = New System.Drawing.Point(4, 23)
        Me.tabNotVisible.Name = "tabNotVisible"
        Me.tabNotVisible.Size = New System.Drawing.Size(800, 405)
        Me.tabNotVisible.TabIndex = 2
        Me.tabNotVisible.Text = "tabNotVisible"
        '
        'tabMnu
        '
        Me.tabMnu.Controls.Add(Me.treeMnu)
        Me.tabMnu.Controls.Add(Me.btnCheckAll)
        Me.tabMnu.Controls.Add(Me.btnUnCheckAll)
        Me.tabMnu.Controls.Add(Me.btnDocTuner)
        Me.tabMnu.Controls.Add(Me.btnSave)
        Me.tabMnu.Controls.Add(Me.btnExit)
        Me.tabMnu.Location = New System.Drawing.Point(4, 23)
        Me.tabMnu.Name = "tabMnu"
        Me.tabMnu.Size = New System.Drawing.Size(800, 405)
        Me.tabMnu.TabIndex = 0
        Me.tabMnu.Text = "Доступ к пунктам меню"
        '
        'treeMnu
        '
        Me.treeMnu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treeMnu.CheckBoxes = True
        Me.treeMnu.ContextMenu = Me.CntMnuParam
        Me.treeMnu.DataSource = Nothing
        Me.treeMnu.DisplayMember = Nothing
        Me.treeMnu.ImageIndex = -1
        Me.treeMnu.KeyMember = Nothing
        Me.treeMnu.Location = New System.Drawing.Point(0, 0)
        Me.treeMnu.Name = "treeMnu"
        Me.treeMnu.ParentMember = Nothing
        Me.treeMnu.SelectedImageIndex = -1
        Me.treeMnu.Size = New System.Drawing.Size(800, 328)
        Me.treeMnu.StateImageList = Me.ImageListTree
        Me.treeMnu.TabIndex = 11
        Me.treeMnu.ValueMember = Nothing
        '
        'CntMnuParam
        '
        Me.CntMnuParam.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCheck, Me.mnuSeparator, Me.mnuTreeCheck, Me.mnuTreeUncheck, Me.mnuSeparator1, Me.mnuExpandAll, Me.mnuCollapseAll})
        '
        'mnuCheck
        '
        Me.mnuCheck.Index = 0
        Me.mnuCheck.Text = "Сделать пункт меню доступным"
        '
        'mnuSeparator
        '
        Me.mnuSeparator.Index = 1
        Me.mnuSeparator.Text = "-"
        '
        'mnuTreeCheck
        '
        Me.mnuTreeCheck.Index = 2
        Me.mnuTreeCheck.Text = "Сделать все пункты меню доступными"
        '
        'mnuTreeUncheck
        '
        Me.mnuTreeUncheck.Index = 3
        Me.mnuTreeUncheck.Text = "Сделать все пункты меню недоступными"
        '
        'mnuSeparator1
        '
        Me.mnuSeparator1.Index = 4
        Me.mnuSeparator1.Text = "-"
        '
        'mnuExpandAll
        '
        Me.mnuExpandAll.Index = 5
        Me.mnuExpandAll.Text = "Развернуть все узлы дерева"
        '
        'mnuCollapseAll
        '
        Me.mnuCollapseAll.Index = 6
        Me.mnuCollapseAll.Text = "Свернуть все узлы дерева"
        '
        'btnDocTuner
        '
        Me.btnDocTuner.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDocTuner.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDocTuner.Location = New System.Drawing.Point(696, 336)
        Me.btnDocTuner.Name = "btnDocTuner"
        Me.btnDocTuner.Size = New System.Drawing.Size(93, 23)
        Me.btnDocTuner.TabIndex = 16
        Me.btnDocTuner.Text = "Настройка"
        Me.btnDocTuner.Visible = False
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit.Location = New System.Drawing.Point(696, 376)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(93, 23)
        Me.btnExit.TabIndex = 25
        Me.btnExit.Text = "Выход"
        '
        'tabDoc
        '
        Me.tabDoc.Controls.Add(Me.treeDoc)
        Me.tabDoc.Location = New System.Drawing.Point(4, 23)
        Me.tabDoc.Name = "tabDoc"
        Me.tabDoc.Size = New System.Drawing.Size(800, 405)
        Me.tabDoc.TabIndex = 1
        Me.tabDoc.Text = "Действия с документами"
        '
        'treeDoc
        '
        Me.treeDoc.CheckBoxes = True
        Me.treeDoc.ContextMenu = Me.CntMnuParam
        Me.treeDoc.DataSource = Nothing
        Me.treeDoc.DisplayMember = Nothing
        Me.treeDoc.ImageIndex = -1
        Me.treeDoc.KeyMember = Nothing
        Me.treeDoc.Location = New System.Drawing.Point(0, 0)
        Me.treeDoc.Name = "treeDoc"
        Me.treeDoc.ParentMember = Nothing
        Me.treeDoc.SelectedImageIndex = -1
        Me.treeDoc.Size = New System.Drawing.Size(784, 253)
        Me.treeDoc.StateImageList = Me.ImageListTree
        Me.treeDoc.TabIndex = 12
        Me.treeDoc.ValueMember = Nothing
        '
        'tabUsers
        '
        Me.tabUsers.Controls.Add(Me.btnDel_Users)
        Me.tabUsers.Controls.Add(Me.GrpUsers)
        Me.tabUsers.Controls.Add(Me.btnExit_Users)
        Me.tabUsers.Controls.Add(Me.btnSave_Users)
        Me.tabUsers.Location = New System.Drawing.Point(4, 23)
        Me.tabUsers.Name = "tabUsers"
        Me.tabUsers.Size = New System.Drawing.Size(800, 405)
        Me.tabUsers.TabIndex = 3
        Me.tabUsers.Text = "Пользователи"
        '
        'btnDel_Users
        '
        Me.btnDel_Users.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDel_Users.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnDel_Users.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDel_Users.Location = New System.Drawing.Point(8, 376)
        Me.btnDel_Users.Name = "btnDel_Users"
        Me.btnDel_Users.Size = New System.Drawing.Size(344, 23)
        Me.btnDel_Users.TabIndex = 28
        Me.btnDel_Users.Text = "Удалить  тип  доступа  у  выбранных пользователей"
        '
        'GrpUsers
        '
        Me.GrpUsers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpUsers.Controls.Add(Me.chkAllUsers)
        Me.GrpUsers.Controls.Add(Me.gridUsers)
        Me.GrpUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GrpUsers.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GrpUsers.Location = New System.Drawing.Point(8, 8)
        Me.GrpUsers.Name = "GrpUsers"
        Me.GrpUsers.Size = New System.Drawing.Size(784, 320)
        Me.GrpUsers.TabIndex = 27
        Me.GrpUsers.TabStop = False
        Me.GrpUsers.Text = "Пользователи  ВК УВЭД"
        '
        'chkAllUsers
        '
        Me.chkAllUsers.Location = New System.Drawing.Point(48, 21)
        Me.chkAllUsers.Name = "chkAllUsers"
        Me.chkAllUsers.Size = New System.Drawing.Size(13, 14)
        Me.chkAllUsers.TabIndex = 8
        Me.chkAllUsers.Visible = False
        '
        'gridUsers
        '
        Me.gridUsers.CaptionVisible = False
        Me.gridUsers.CheckBoxMassSelect = Me.chkAllUsers
        Me.gridUsers.ContextMenuRows = Nothing
        Me.gridUsers.DataMember = ""
        Me.gridUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridUsers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.gridUsers.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.gridUsers.Location = New System.Drawing.Point(3, 16)
        Me.gridUsers.Name = "gridUsers"
        Me.gridUsers.ReadOnly = True
        Me.gridUsers.SelectColumnNumber = 0
        Me.gridUsers.ShowRowsNumbers = False
        Me.gridUsers.Size = New System.Drawing.Size(778, 301)
        Me.gridUsers.TabIndex = 5
        Me.gridUsers.UniqColumnNumber = 1
        '
        'btnExit_Users
        '
        Me.btnExit_Users.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit_Users.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit_Users.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnExit_Users.Location = New System.Drawing.Point(696, 376)
        Me.btnExit_Users.Name = "btnExit_Users"
        Me.btnExit_Users.Size = New System.Drawing.Size(93, 23)
        Me.btnExit_Users.TabIndex = 26
        Me.btnExit_Users.Text = "Выход"
        '
        'btnSave_Users
        '
        Me.btnSave_Users.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave_Users.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSave_Users.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave_Users.Location = New System.Drawing.Point(8, 344)
        Me.btnSave_Users.Name = "btnSave_Users"
        Me.btnSave_Users.Size = New System.Drawing.Size(344, 23)
        Me.btnSave_Users.TabIndex = 16
        Me.btnSave_Users.Text = "Присвоить  тип  доступа  выбранным пользователям"
        '
        'ImageListTab
        '
        Me.ImageListTab.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.ImageListTab.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageListTab.ImageStream = CType(resources.GetObject("ImageListTab.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTab.TransparentColor = System.Drawing.Color.Transparent
        '
        'GrpAccessType
        '
        Me.GrpAccessType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpAccessType.Controls.Add(Me.btnEdit)
        Me.GrpAccessType.Controls.Add(Me.btnAdd)
        Me.GrpAccessType.Controls.Add(Me.btnDelete)
        Me.GrpAccessType.Controls.Add(Me.cmbAccessTypes)
        Me.GrpAccessType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GrpAccessType.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.GrpAccessType.Location = New System.Drawing.Point(8, 0)
        Me.GrpAccessType.Name = "GrpAccessType"
        Me.GrpAccessType.Size = New System.Drawing.Size(808, 48)
        Me.GrpAccessType.TabIndex = 0
        Me.GrpAccessType.TabStop = False
        Me.GrpAccessType.Text = "Тип доступа"
        '
        'FrmAccessTypeTuner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(824, 493)
        Me.Controls.Add(Me.GrpAccessType)
        Me.Controls.Add(Me.TabControlParams)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(832, 520)
        Me.Name = "FrmAccessTypeTuner"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "FrmAccessTypeTuner"
        Me.Text = "Управление доступом"
        Me.TabControlParams.ResumeLayout(False)
        Me.tabMnu.ResumeLayout(False)
        Me.tabDoc.ResumeLayout(False)
        Me.tabUsers.ResumeLayout(False)
        Me.GrpUsers.ResumeLayout(False)
        CType(Me.gridUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpAccessType.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
