' Builds condition rows on the query form's second panel. Each click on the add button appends one
' row below the last control in PanelPanel2. A row holds an And/Or radio pair, an operator
' drop-down whose choices depend on the selected column's type in Types, and a value box filled
' from that column's list in help. Adding a row also appends a 0 to that column's list in Arrays.
' The next-panel button passes control to ClickNextPanel2.
Partial Public Class frmQuery
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    '#### ДОБАВЛЕНИЕ УСЛОВИЙ #########################################################################################################################################################################################################################
    Private Sub btnAddCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCondition.Click
        ' Types, help and Arrays are all indexed by this selection, so a negative index has to
        ' stop here before any of them is read.
        If (ListColumnsPanel2.SelectedIndex < 0) Then Return 'Если в списке колонок ничего не выбрано, то отмена
        Const PanelHeight As Integer = 24
        Dim i As Integer
        Dim cb1, cb2 As ComboBox
        Dim conditionPanel As New Panel()
        With conditionPanel
            ' The And choice starts checked, so a new row combines with the earlier ones by And
            ' unless the user picks Or.
            .Size = New Size(128, PanelHeight)
            Dim rb1 As New RadioButton
            Dim rb2 As New RadioButton
            rb1.Text = "И"
            rb1.Width = 45
            rb1.Checked = True
            rb1.Location = New Point(2 * 12, 2 * 4)
            .Controls.Add(rb1)
            rb2.Text = "Или"
            rb2.Location = New Point(6 * 12, 2 * 4)
            .Controls.Add(rb2)
            ' Rows stack on the last control's Y. The first row's panel sits at Y 20 and its boxes
            ' at 60. The next panel goes to 60+20=80 and its boxes to 120, so each row takes 60
            ' pixels.
            .Location = New Point(8 * 12, If(PanelPanel2.Controls.Count - 1 < 0, 20, PanelPanel2.Controls(PanelPanel2.Controls.Count - 1).Location.Y + 20))
        End With
        PanelPanel2.Controls.Add(conditionPanel)
        cb1 = New ComboBox
        cb1.DropDownStyle = ComboBoxStyle.DropDownList
        cb1.Items.Add(" ")
        cb1.Items.Add("Равно")
        cb1.Items.Add("Не равно")
        cb1.Items.Add("Больше")
        cb1.Items.Add("Больше или равно")
        cb1.Items.Add("Меньше")
        cb1.Items.Add("Меньше или равно")
        ' Only String columns get the text-matching operators. Every type gets the comparisons and
        ' the two NULL checks.
        If Types(ListColumnsPanel2.SelectedIndex) = "String" Then
            cb1.Items.Add("Начинается с")
            cb1.Items.Add("Не начинается с")
            cb1.Items.Add("Заканчивается на")
            cb1.Items.Add("Не заканчивается на")
            cb1.Items.Add("Содержит")
            cb1.Items.Add("Не содержит")
            cb1.Items.Add("Похоже на")
            cb1.Items.Add("Не похоже на")
        End If
        cb1.Items.Add("NULL")
        cb1.Items.Add("Не NULL")
        cb2 = New ComboBox
        cb2.Enabled = False
        cb1.Width = 12 * 12
        cb2.Width = 21 * 8
        ' The last control here is always the panel added just above, so Count-1 is valid and the
        ' operator box sits 40 pixels below that panel.
        cb1.Location = New Point(1 * 8, PanelPanel2.Controls(PanelPanel2.Controls.Count - 1).Location.Y + 5 * 8)
        AddHandler cb1.SelectedIndexChanged, AddressOf Me.cb1_SelectedIndexChanged
        ' Date and Decimal value boxes get a typing filter plus formatting when focus leaves.
        ' Int32 boxes get only the filter, and other types get neither.
        If (Types(ListColumnsPanel2.SelectedIndex) = "DateTime") Then
            AddHandler cb2.TextChanged, AddressOf Me.FiltrInputDate_
            AddHandler cb2.Leave, AddressOf Me.FormatInputDate_
        End If
        If (Types(ListColumnsPanel2.SelectedIndex) = "Decimal") Then
            AddHandler cb2.TextChanged, AddressOf Me.FiltrInputSumm_
            AddHandler cb2.Leave, AddressOf Me.FormatInputSumm_
        End If
        If (Types(ListColumnsPanel2.SelectedIndex) = "Int32") Then AddHandler cb2.TextChanged, AddressOf Me.FiltrInputNumber_
        PanelPanel2.Controls.Add(cb1)
        cb2.Location = New Point(21 * 8, cb1.Location.Y)
        For i = 0 To CType(help(ListColumnsPanel2.SelectedIndex), ArrayList).Count - 1
            cb2.Items.Add(CType(help(ListColumnsPanel2.SelectedIndex), ArrayList)(i))
        Next
        PanelPanel2.Controls.Add(cb2)
        ' A 0 is added to this column's list in Arrays, giving one entry per condition row created
        ' for that column.
        CType(Arrays(ListColumnsPanel2.SelectedIndex), ArrayList).Add(0)
    End Sub

    '#### ПЕРЕХОД К НАСТРОЙКЕ ПАНЕЛИ 3 СОРТИРОВКА ########################################################################################################################################################################################################
    Private Sub btnNextPanel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextPanel2.Click
        ClickNextPanel2()
    End Sub
End Class
