''' <summary>
''' Dialog for adding an access type or renaming an existing one. The mode code given to the
''' constructor (1 add, 2 edit) sets the caption and the copy controls, and Load and the OK handler
''' branch on that same stored code. The AccessType object lists existing types, performs the insert
''' or update, and supplies the current name. OK runs Check first, and the form closes only after a
''' successful save; the shared Flag_OK is raised only by a successful rename.
''' </summary>
Public Class FrmAccessTypeEdit
    Private Status As Integer
    Private AType As AccessType
    Public Shared Flag_OK As Boolean
    Sub New(ByVal Add_Edit As Integer, ByVal Type As AccessType)

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        '
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call
        Select Case Add_Edit
            Case 1 'new AccessType add
                Me.Text = "Добавление типа доступа"
                btnOK.Text = "Добавить"
                cbCopy.Visible = True
                cmbCopy.Visible = True
            Case 2 'AccessType edit
                Me.Text = "Изменение названия типа доступа"
                btnOK.Text = "Сохранить"
                cbCopy.Visible = False
                cmbCopy.Visible = False
        End Select
        Status = Add_Edit
        AType = Type
    End Sub
    Private Sub cbCopy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCopy.CheckedChanged
        cmbCopy.Enabled = cbCopy.Checked
    End Sub
    Private Sub FrmAccessTypeEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In edit mode the form is shrunk to a single row, and the copy combo is still filled but
        ' stays hidden.
        If Status = 2 Then 'change
            tbNotes.Text = AType.Notes
            Me.MinimumSize = New Size(728, 101)
            Me.Size = New Size(728, 101)
            AType.ReadAccessTypes(cmbCopy)
        Else 'add
            Dim result As Integer = AType.ReadAccessTypes(cmbCopy)
            ' A nonzero result disables copying, so an add proceeds with an empty source type.
            If result <> 0 Then
                cmbCopy.Items.Clear()
                cbCopy.Enabled = False
                Exit Sub
            End If
            cbCopy.Enabled = True
            cmbCopy.SelectedIndex = 0
        End If
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim cpType As String = ""
        If Check() = True Then
            Select Case Status
                Case 1 'AccessType add
                    If cbCopy.Checked Then
                        ' cpType stays empty unless copying is ticked.
                        cpType = cmbCopy.SelectedItem.Id
                    End If
                    If Not AType.AccessTypesInsert(tbNotes.Text.Trim, cpType) Then
                        tbNotes.Focus()
                        Exit Sub
                    End If
                Case 2 'AccessType edit
                    If AType.AccessTypeUpdate(tbNotes.Text.Trim) Then
                        MsgInf("Название типа доступа изменено.", Me.Text)
                        Flag_OK = True
                    Else
                        ' A failed rename puts the stored name back into the box.
                        tbNotes.Text = AType.Notes
                        tbNotes.Focus()
                        Exit Sub
                    End If
            End Select
            Me.Close()
        End If
    End Sub
    Private Function Check() As Boolean
        If tbNotes.Text.Trim = "" Then
            MsgError("Введите название типа доступа.", Me.Text)
            tbNotes.Focus()
            Return False
        End If
        ' Length is measured before trimming, so 498 characters plus three trailing spaces count
        ' as 501 and are rejected.
        If tbNotes.Text.Length > 500 Then
            MsgError("Название типа доступа не должно превышать 500 символов.", Me.Text)
            tbNotes.Focus()
            Return False
        End If
        Return True
    End Function

End Class
