' A dialog that lists codes and returns the one the user picks, with the list chosen by the form's
' Tag: one list of operation codes filtered by a document date, or one list of service kind codes.
' Before showing the form, the caller sets Tag, sets the shared sD_DOC for the operation list, and
' may set sKODForFind to preselect an entry. Load fills ListKOD, and the select button copies the
' code part of the chosen line into the shared sKODSelected. The caller reads sKODSelected after
' the form closes.
Namespace VELVATIX
Public Class FrmVidopOrVid_Uslug
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared so the caller can read it after the form has closed; Load resets it to empty, so it
    ''' stays empty when the user exits without choosing.
    ''' </summary>
    Public Shared sKODSelected As String = ""
    Public Shared sD_DOC As String = ""
    Public sKODForFind As String = ""

#Region " Код, генерируемый конструктором форм Windows "

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows.Form.
        InitializeComponent()

    End Sub

#End Region

    Private Sub FrmVIDOP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As New DataSet
        ' The operation list needs a date to filter on, so without sD_DOC the form closes before
        ' anything is loaded.
        If Me.Tag.ToString.Trim.ToUpper = "List_KODOP".ToUpper And FrmVidopOrVid_Uslug.sD_DOC.Trim.Length = 0 Then
            Common.MsgError("Не указана Дата для отбора списка кодов ВО.", "Сообщение для программиста")
            Me.Close()
            Exit Sub
        End If

        sKODSelected = ""
        ListKOD.Items.Clear()
        Select Case Me.Tag.ToString.Trim.ToUpper
            Case "List_KODOP".ToUpper
                ' Both dates go through Common.FormatDateForEqual so they can be compared; a date
                ' on or after the threshold picks the first title.
                If Common.FormatDateForEqual(FrmVidopOrVid_Uslug.sD_DOC.Trim) >= Common.FormatDateForEqual("01.10.2012") Then
                    Me.Text = "Список кодов видов валютных операций по 138-И"
                Else
                    Me.Text = "Список кодов видов валютных операций по 117-И"
                End If
                ' A nonzero return is treated as failure, and the form stays open with an empty
                ' list.
                If VELVATIX.VK.Read_VIDOP_ForCheckedListBox_ForSelect(ListKOD, sD_DOC, False) <> 0 Then
                    ListKOD.Items.Clear()
                    Exit Sub
                End If
            Case "List_VID_USLUG".ToUpper
                Me.Text = "Список кодов видов работ, услуг, передачи информации, результатов интеллектуальной деятельности, операций неторгового характера "
                If VELVATIX.VK.Read_VID_USLUG_ForCheckedListBox(ListKOD, ds) <> 0 Then
                    ListKOD.Items.Clear()
                    Exit Sub
                End If
            Case Else
                Common.MsgError("Не определён тэг формы  FrmVidopOrVid_Uslug.", "Сообщение для программиста")
                Me.Close()
                Exit Sub
        End Select
        ' FindString returns -1 when no item starts with the text, which leaves nothing selected.
        If Me.sKODForFind.Trim.Length > 0 Then
            ListKOD.SelectedIndex = ListKOD.FindString(Me.sKODForFind.Trim)
        End If

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim sN As String
        If Me.ListKOD.SelectedIndex >= 0 Then
            Select Case Me.Tag.ToString.Trim.ToUpper
                Case "List_KODOP".ToUpper
                    ' The code is the first five characters, so a shorter line leaves sKODSelected
                    ' empty.
                    If Me.ListKOD.SelectedItem.ToString.Trim.Length >= 5 Then
                        sKODSelected = Me.ListKOD.SelectedItem.ToString.Substring(0, 5)
                    End If
                Case "List_VID_USLUG".ToUpper
                    If Me.ListKOD.SelectedItem.ToString.Trim.Length > 0 Then
                        sN = Me.ListKOD.SelectedItem.ToString.Trim
                        ' The code is the text before the first hyphen, trimmed.
                        sKODSelected = Me.ListKOD.SelectedItem.ToString.Substring(0, sN.IndexOf("-")).Trim
                    End If
                Case Else
            End Select
        Else
            Beep()
            MsgBox("Выберите код.", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Double-click goes through the select button so both paths follow the same rules.
    ''' </summary>
    Private Sub ListKODOP_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListKOD.DoubleClick
        Me.btnSelect.PerformClick()
    End Sub

End Class
End Namespace
