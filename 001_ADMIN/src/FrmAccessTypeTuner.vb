' Lets an administrator edit access types and assign them to users. Access types are read into
' cmbAccessTypes through an AccessType object, which is built over the menu tree (treeMnu) and
' document tree (treeDoc) whose check marks this form edits. Choosing a combo entry copies its ID
' and name into that object and re-expands both trees. A users tab fills gridUsers from
' UsersAccessTypes, and the checked rows there receive the selected type or have theirs cleared. A
' newly added type disables the combo, which hides the other tabs, until it is saved; after each
' change the combo list or the grid is reloaded.
Imports System.ComponentModel
Imports ADMIN.Common

Public Class FrmAccessTypeTuner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by every handler: it holds the ID and name of the type chosen in the combo, and its
    ''' save, delete and check calls act on that type.
    ''' </summary>
    Private AType As AccessType
    ''' <summary>
    ''' Assigned only in TabControlParams_SelectedIndexChanged, so the check, expand and collapse
    ''' buttons and menu items act on whichever tree that handler last picked.
    ''' </summary>
    Private curTree As TreeViewExtended
    ''' <summary>
    ''' Set only in cmbAccessTypes_SelectedIndexChanged, so reselecting the type already loaded
    ''' there does not reload the trees.
    ''' </summary>
    Private lastTypeID As String
    Private usersAccess As UsersAccessTypes
    Private usersCount As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only acts while the combo is enabled, so it cannot switch away from a newly added type that
    ''' is still unsaved. Setting SelectedIndex raises cmbAccessTypes_SelectedIndexChanged, which
    ''' loads the chosen type.
    ''' </summary>
    Public Sub SelectAccessType(ByVal TypeID As String)
        If cmbAccessTypes.Enabled Then
            cmbAccessTypes.SelectedIndex = AType.GetIndexByID(TypeID, cmbAccessTypes)
        End If
    End Sub

#Region " Обработчики событий "

    Private Sub FrmAccessTypeTuner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Tabs are chosen and disposed before AType is built, and btnDocTuner starts disabled
        ' because the menu tab is shown first.
        TabControlParams.SelectedTab = tabMnu
        tabNotVisible.Dispose()
        tabDoc.Dispose()
        btnDocTuner.Enabled = False
        AType = New AccessType(treeMnu, treeDoc)

        ' With both trees empty there is nothing to configure, so the form reports an error and
        ' closes.
        If (treeMnu.Nodes.Count = 0) And (treeDoc.Nodes.Count = 0) Then
            Common.MsgError("Справочник параметров доступа пуст.", Me.Text)
            ' Exit Sub keeps the rest of Load from running on the closed form.
            Me.Close()
            Exit Sub
        End If

        ' A non-zero result means no access types were read. The combo is cleared and the editing
        ' controls are disabled, leaving only the exit buttons and Add usable.
        Dim res As Integer = AType.ReadAccessTypes(cmbAccessTypes)

        If res <> 0 Then
            cmbAccessTypes.Items.Clear()
            DefFormDisabled()
            treeMnu.CollapseAll()
            Common.MsgError("Список типов доступа пуст. Создайте тип доступа.", Me.Text)
        Else
            DefFormEnabled()
            ' The first type is copied into AType explicitly. At this point lastTypeID is still
            ' empty, so the change handler would also accept the same ID later.
            cmbAccessTypes.SelectedIndex = 0

            AType.ID = cmbAccessTypes.SelectedItem.Id.ToString()
            AType.Notes = cmbAccessTypes.Text

            ExpandTrees()
        End If

        ' The users grid is filled whether or not any access types exist.
        usersAccess = New UsersAccessTypes
        FillGrid()
    End Sub

    Private Sub FillGrid()
        Dim dt As DataTable = usersAccess.ReadUsersAccessTypes()

        ' A null table is treated as a read failure. Only an empty table with no rows gets the "no
        ' users found" message and hides the select-all box.
        If dt Is Nothing Then
            Common.MsgError("Ошибка! Невозможно заполнить список пользователей программных средств.", "Сообщение об ошибке")
            Exit Sub
        Else
            usersCount = dt.Rows.Count

            If dt.Rows.Count = 0 Then
                Common.MsgInf("Не найдено ни одного пользователя.", Me.Text)
                chkAllUsers.Visible = False
            Else
                chkAllUsers.Visible = True
                chkAllUsers.Checked = False
                ' The style is applied after binding, and SetGridStyle clears any earlier style so
                ' repeated refills do not stack styles.
                gridUsers.DataSource = dt
                SetGridStyle()
            End If
        End If
    End Sub

    Private Sub SetGridStyle()
        Dim t_style As DataGridTableStyle
        Dim colID As DataGridTextBoxExtendedColumn
        Dim colTypeID As DataGridTextBoxExtendedColumn
        Dim colTypeNotes As DataGridTextBoxExtendedColumn
        Dim colLogin As DataGridTextBoxExtendedColumn
        Dim colRole As DataGridTextBoxExtendedColumn
        ' MARK is the check box column the user ticks to choose rows; the other columns show the
        ' user data from the table.
        Dim colMark As DataGridBoolExtendedColumn

        gridUsers.TableStyles.Clear()

        t_style = New DataGridTableStyle(False)
        t_style.PreferredRowHeight = 19
        t_style.AlternatingBackColor = Color.LightGray
        t_style.BackColor = Color.WhiteSmoke
        t_style.RowHeadersVisible = True
        t_style.HeaderFont = New Font("Microsoft Sans Serif", 9, FontStyle.Bold)
        t_style.RowHeaderWidth = 35

        colMark = New DataGridBoolExtendedColumn
        With colMark
            .Alignment = HorizontalAlignment.Center
            .CantResize = True
            .HeaderText = ""
            .Width = 30
            .MappingName = "MARK"
            .ReadOnly = False
        End With
        t_style.GridColumnStyles.Add(colMark)


        colID = New DataGridTextBoxExtendedColumn
        With colID
            .Alignment = HorizontalAlignment.Left
            .CantResize = False
            .HeaderText = "Идентификатор"
            .Width = 130
            .MappingName = "USER_ID"
            .ReadOnly = False
        End With
        t_style.GridColumnStyles.Add(colID)

        colTypeID = New DataGridTextBoxExtendedColumn
        With colTypeID
            .Alignment = HorizontalAlignment.Center
            .CantResize = False
            .HeaderText = ""
            ' A width of 0 keeps TYPE_ID in the style but out of sight. The user buttons read it
            ' from each row as the type being replaced.
            .Width = 0
            .MappingName = "TYPE_ID"
            .ReadOnly = False
        End With
        t_style.GridColumnStyles.Add(colTypeID)

        colLogin = New DataGridTextBoxExtendedColumn
        With colLogin
            .Alignment = HorizontalAlignment.Left
            .CantResize = False
            .HeaderText = "Имя пользователя"
            .Width = 180
            .MappingName = "NAME"
            .ReadOnly = False
        End With
        t_style.GridColumnStyles.Add(colLogin)

        colRole = New DataGridTextBoxExtendedColumn
        With colRole
            .Alignment = HorizontalAlignment.Left
            .CantResize = False
            .HeaderText = "Выполняемые функции"
            .Width = 180
            .MappingName = "ROLE"
            .ReadOnly = False
        End With
        t_style.GridColumnStyles.Add(colRole)

        colTypeNotes = New DataGridTextBoxExtendedColumn
        With colTypeNotes
            .Alignment = HorizontalAlignment.Left
            .CantResize = False
            .HeaderText = "Тип доступа"
            .Width = 620
            .MappingName = "TYPE_NOTES"
            .ReadOnly = False
        End With
        t_style.GridColumnStyles.Add(colTypeNotes)

        gridUsers.TableStyles.Clear()
        gridUsers.TableStyles.Add(t_style)
    End Sub

    Private Sub btnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckAll.Click
        curTree.CheckAllNodes(True, Nothing, True)
    End Sub

    Private Sub btnUnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnCheckAll.Click
        curTree.CheckAllNodes(False, Nothing, True)
    End Sub

    Private Sub cmbAccessTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAccessTypes.SelectedIndexChanged
        ' The AType guard skips events raised before Load builds the object. Comparing with
        ' lastTypeID skips reloading when the ID has not actually changed.
        If Not AType Is Nothing AndAlso lastTypeID <> cmbAccessTypes.SelectedItem.Id.ToString() Then
            AType.ID = cmbAccessTypes.SelectedItem.Id.ToString()
            AType.Notes = cmbAccessTypes.Text

            ExpandTrees()

            lastTypeID = AType.ID
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The users tab has its own save button, so this one only saves the tree settings of the
        ' current type and only after AccessTypesParamsCheck passes.
        If Not (TabControlParams.SelectedTab.Name = "tabUsers") Then
            If AType.AccessTypesParamsCheck() Then
                ' isSave is read before saving. When it was false, the type was newly added, so
                ' the combo list is reread and the entry is reselected by the ID AType holds after
                ' the save; the combo is then re-enabled.
                Dim isSaveFlag As Boolean = AType.isSave
                Dim is_ok As Boolean = AType.AccessTypeTunerSave()
                If is_ok Then
                    Common.MsgInf("Изменения сохранены.", "Сохранение типа доступа")

                    If Not isSaveFlag Then
                        Dim id As String = AType.ID
                        Dim res As Integer = AType.ReadAccessTypes(cmbAccessTypes)

                        If res <> 0 Then
                            cmbAccessTypes.Items.Clear()
                            DefFormDisabled()
                            treeMnu.CollapseAll()
                        Else
                            DefFormEnabled()
                            cmbAccessTypes.SelectedIndex = AType.GetIndexByID(id, cmbAccessTypes)
                            cmbAccessTypes.Enabled = True
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteAccessTypes()
    End Sub

    ''' <summary>
    ''' Asks for confirmation first; the result is compared with 6, the Yes code of VB message
    ''' boxes.
    ''' </summary>
    Public Sub DeleteAccessTypes()
        Dim res As Integer = MsgQuestion("Вы действительно хотите удалить тип доступа """ + AType.Notes + """ ?", "Удаление типа доступа")

        If res = 6 Then
            If AType.AccessTypesDelete() Then
                Dim iCurr As Integer = cmbAccessTypes.SelectedIndex
                Dim res0 As Integer = AType.ReadAccessTypes(cmbAccessTypes)

                If res0 <> 0 Then
                    cmbAccessTypes.Items.Clear()
                    DefFormDisabled()
                    treeMnu.CollapseAll()
                    TabControlParams.SelectedTab = tabMnu
                Else
                    DefFormEnabled()

                    ' Keeps the same position where possible. For example, deleting entry 2 from a
                    ' list of four leaves three items, so index 2 is kept. Deleting the last
                    ' entry, index 2 of three, leaves two items, so index 1 is chosen.
                    If cmbAccessTypes.Items.Count > iCurr Then
                        cmbAccessTypes.SelectedIndex = iCurr
                    Else
                        cmbAccessTypes.SelectedIndex = iCurr - 1
                    End If

                    AType.ID = cmbAccessTypes.SelectedItem.Id.ToString()
                    AType.Notes = cmbAccessTypes.Text
                End If

                Common.MsgInf("Тип доступа удалён.", Me.Text)
                ' The grid is reloaded because users may still show the name of the deleted type.
                FillGrid()
                ' Re-enabling the combo also brings back the tabs that
                ' cmbAccessTypes_EnabledChanged hides.
                cmbAccessTypes.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddAccessType()
    End Sub

    Public Sub AddAccessType()
        ' Only one unsaved new type can exist at a time, so adding is blocked until the current
        ' one is saved.
        If Not AType.isSave Then
            Common.MsgInf("Сохраните тип доступа """ + cmbAccessTypes.Text + """ !", Me.Text)
            Exit Sub
        End If

        Dim frm As FrmAccessTypeEdit = New FrmAccessTypeEdit(1, AType)
        ' Flag_OK is accessed through the class name, so it is reset before each dialog to avoid
        ' carrying over a previous result.
        FrmAccessTypeEdit.Flag_OK = False
        frm.ShowDialog()

        ' The dialog leaves AType.ID as "0" when a new type was entered. That entry is appended,
        ' selected and locked in by disabling the combo, which also hides the other tabs until
        ' btnSave_Click saves it.
        Select Case AType.ID
            Case "0"
                cmbAccessTypes.Items.Add(New ItemMy(AType.Notes, CInt(AType.ID)))
                cmbAccessTypes.SelectedIndex = cmbAccessTypes.Items.Count - 1
                DefFormEnabled()
                cmbAccessTypes.Enabled = False
                TabControlParams.SelectedTab = tabMnu
                Common.MsgInf("Произведите настройку типа доступа и сохраните изменения." + vbCrLf + _
                "В противном случае данные будут утеряны.", "Добавление типа доступа")
        End Select
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        EditAccessType()
    End Sub

    Public Sub EditAccessType()
        Dim frm As FrmAccessTypeEdit = New FrmAccessTypeEdit(2, AType)
        FrmAccessTypeEdit.Flag_OK = False
        frm.ShowDialog()

        Dim s_id As String = AType.ID
        Dim ntcs As String = AType.Notes
        ' The current combo entry is always rebuilt from AType after the dialog, even when the
        ' edit was cancelled. The grid is only reloaded on OK, because its TYPE_NOTES column shows
        ' type names.
        cmbAccessTypes.Items(cmbAccessTypes.SelectedIndex) = New ItemMy(ntcs, CInt(s_id))

        If FrmAccessTypeEdit.Flag_OK Then
            FillGrid()
        End If
    End Sub

#End Region

#Region " Private functions and procedures "

    Private Sub DefFormEnabled()

        btnDelete.Enabled = True
        btnEdit.Enabled = True
        btnSave.Enabled = True

        treeMnu.Enabled = True
        btnCheckAll.Enabled = True
        btnUnCheckAll.Enabled = True
        btnExit.Enabled = True

        btnSave_Users.Enabled = True
        btnDel_Users.Enabled = True
        btnExit_Users.Enabled = True
    End Sub

    ''' <summary>
    ''' The exit buttons stay enabled so the form can still be closed with no types defined.
    ''' </summary>
    Private Sub DefFormDisabled()

        btnDelete.Enabled = False
        btnEdit.Enabled = False
        btnSave.Enabled = False

        treeMnu.Enabled = False
        btnCheckAll.Enabled = False
        btnUnCheckAll.Enabled = False
        btnExit.Enabled = True

        btnSave_Users.Enabled = False
        btnDel_Users.Enabled = False
        btnExit_Users.Enabled = True
    End Sub

    Private Sub ExpandTrees()
        treeMnu.ExpandAll()
        ' The first root node is selected only when one exists, which avoids an index error on an
        ' empty tree.
        If treeMnu.Nodes.Count > 0 Then treeMnu.SelectedNode = treeMnu.Nodes(0)
        treeDoc.ExpandAll()
        If treeDoc.Nodes.Count > 0 Then treeDoc.SelectedNode = treeDoc.Nodes(0)
    End Sub

#End Region

#Region " Popup Menu Handles "

    Private Sub TabControlParams_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlParams.SelectedIndexChanged

        ' Only the menu and document tabs change curTree; switching to the users tab leaves the
        ' last tree in place.
        If TabControlParams.SelectedTab Is tabMnu Then
            curTree = treeMnu
            btnDocTuner.Enabled = False
        End If

        If TabControlParams.SelectedTab Is tabDoc Then
            curTree = treeDoc
            btnDocTuner.Enabled = True
        End If
    End Sub

    Private Sub mnuCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCheck.Click
        curTree.SelectedNode.Checked = Not curTree.SelectedNode.Checked
    End Sub

    Private Sub treeMnu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeMnu.MouseDown
        ' Selecting the node under the cursor lets the context menu act on the node that was
        ' right-clicked. Empty space yields Nothing, which CntMnuParam_Popup handles by disabling
        ' mnuCheck.
        treeMnu.SelectedNode = treeMnu.GetNodeAt(e.X, e.Y)
    End Sub

    Private Sub treeDoc_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treeDoc.MouseDown
        treeDoc.SelectedNode = treeDoc.GetNodeAt(e.X, e.Y)
    End Sub

    Private Sub CntMnuParam_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles CntMnuParam.Popup
        If curTree.SelectedNode Is Nothing Then
            mnuCheck.Enabled = False
            Exit Sub
        End If

        mnuCheck.Enabled = True

        ' The item text is set to the opposite of the node's current check state, matching the
        ' toggle mnuCheck_Click performs.
        If curTree.SelectedNode.Checked = True Then
            mnuCheck.Text = "Сделать пункт меню недоступным"
        Else
            mnuCheck.Text = "Сделать пункт меню доступным"
        End If
    End Sub

    Private Sub mnuTreeCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTreeCheck.Click
        curTree.CheckAllNodes(True, Nothing, True)
    End Sub

    Private Sub mnuTreeUncheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTreeUncheck.Click
        curTree.CheckAllNodes(False, Nothing, True)
    End Sub

    Private Sub mnuExpandAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExpandAll.Click
        curTree.ExpandAll()
    End Sub

    Private Sub mnuCollapseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCollapseAll.Click
        curTree.CollapseAll()
    End Sub

    Private Sub btnDocTuner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocTuner.Click

    End Sub

    Private Sub treeMnu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles treeMnu.Click
        treeMnu.Focus()
    End Sub

    Private Sub treeMnu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles treeMnu.DoubleClick
        treeMnu.Focus()
    End Sub

    Private Sub cmbAccessTypes_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAccessTypes.EnabledChanged
        ' Tab 1 and the users tab are shown only while the combo is enabled, so users cannot be
        ' assigned a type that has not been saved yet.
        TabControlParams.TabPages(1).Visible = cmbAccessTypes.Enabled
        TabControlParams.TabPages(1).Enabled = cmbAccessTypes.Enabled

        tabUsers.Enabled = cmbAccessTypes.Enabled
        tabUsers.Visible = cmbAccessTypes.Enabled
    End Sub

    Private Sub btnSave_Users_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave_Users.Click

        ' GetSelectedRows returns the indexes of the checked rows, and nothing is saved when the
        ' list is empty.
        If gridUsers.GetSelectedRows().Count = 0 Then
            Common.MsgError("Не выбран ни один пользователь.", "Присвоение типа доступа пользователям")
            Exit Sub
        End If

        Dim res As Integer = MsgQuestion("Вы действительно хотите присвоить тип доступа  """ + AType.Notes + """  выбранным пользователям ?", "Запрос на подтверждение операции")

        If res = 6 Then
            Dim cntSuccess As Integer = 0
            Dim cntError As Integer = 0
            Dim userLogin As String = gridUsers(gridUsers.CurrentRowIndex, gridUsers.UniqColumnNumber).ToString()

            Dim status As Object = gridUsers.GetSelectedRows()

            ' Each row is saved on its own with the old and new type IDs, so one failure does not
            ' stop the rest; the message reports the successes and failures separately. For
            ' example, five checked rows with one failure show 5, 4 and 1.
            For Each i As Integer In status
                Dim userID As String = gridUsers(i, gridUsers.GetColNumberByName("USER_ID")).ToString()
                Dim typeID_new As String = cmbAccessTypes.SelectedItem.Id.ToString()
                Dim typeID_old As String = gridUsers(i, gridUsers.GetColNumberByName("TYPE_ID")).ToString()

                Dim saveOk As Boolean = usersAccess.UsersAccessTypesSave(userID, typeID_new, typeID_old)

                If saveOk Then
                    cntSuccess = cntSuccess + 1
                Else
                    cntError = cntError + 1
                End If
            Next

            Common.MsgInf("Присвоение типа доступа пользователям выполнено." + vbCrLf + vbCrLf + _
             "Всего выбрано пользователей : " + (cntSuccess + cntError).ToString + vbCrLf + _
             "Успешно обработано     " + vbTab + ": " + cntSuccess.ToString + vbCrLf + _
             "Отклонено из-за ошибок " + vbTab + ": " + cntError.ToString, "Присвоение типа доступа пользователям")

            ' The grid is refreshed and checks cleared only when at least one row changed, so the
            ' TYPE_ID and TYPE_NOTES values shown match the stored data.
            If cntSuccess > 0 Then
                FillGrid()
                gridUsers.CheckAll(False)
            End If
        End If

    End Sub

    Private Sub btnDel_Users_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel_Users.Click
        If gridUsers.GetSelectedRows().Count = 0 Then
            Common.MsgError("Не выбран ни один пользователь.", "Удаление типа доступа у пользователей")
            Exit Sub
        End If

        Dim res As Integer = MsgQuestion("Вы действительно хотите удалить тип доступа у выбранных пользователей ?", "Запрос на подтверждение операции")

        If res = 6 Then
            Dim cntSuccess As Integer = 0
            Dim cntError As Integer = 0
            Dim userLogin As String = gridUsers(gridUsers.CurrentRowIndex, gridUsers.UniqColumnNumber).ToString()

            Dim status As Object = gridUsers.GetSelectedRows()

            For Each i As Integer In status
                Dim userID As String = gridUsers(i, gridUsers.GetColNumberByName("USER_ID")).ToString()
                ' "0" is passed as the new type to clear the assignment; it is the same ID that
                ' AddAccessType uses for a type not yet saved.
                Dim typeID_new As String = "0"
                Dim typeID_old As String = gridUsers(i, gridUsers.GetColNumberByName("TYPE_ID")).ToString()

                Dim saveOk As Boolean = usersAccess.UsersAccessTypesSave(userID, typeID_new, typeID_old)

                If saveOk Then
                    cntSuccess = cntSuccess + 1
                Else
                    cntError = cntError + 1
                End If
            Next

            Common.MsgInf("Удаление типа доступа у пользователей выполнено." + vbCrLf + vbCrLf + _
             "Всего выбрано пользователей : " + (cntSuccess + cntError).ToString + vbCrLf + _
             "Успешно обработано     " + vbTab + ": " + cntSuccess.ToString + vbCrLf + _
             "Отклонено из-за ошибок " + vbTab + ": " + cntError.ToString, "Удаление типа доступа у пользователей")

            If cntSuccess > 0 Then
                FillGrid()
                gridUsers.CheckAll(False)
            End If
        End If

    End Sub

    Private Sub chkAllUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllUsers.Click
        ' The grid's check marks follow the box. FillGrid unchecks the box whenever it rebinds the
        ' grid.
        gridUsers.CheckAll(chkAllUsers.Checked)
    End Sub

#End Region

End Class
