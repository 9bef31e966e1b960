' Lets the user choose which operation codes carry one of three flags, PR_USLUG, PR_KONTRAKT or
' PR_KREDIT, with the form's Tag choosing the flag. On load the checked list is filled, and the
' Tag sets the caption, the flag column kept in PR_Name_From_Tag and whether the defaults button
' shows. SelectedKODOP then checks the items whose flag is 1 in the U_VIDOP_SELECT result. Save
' walks every item and writes 1 or 0 through the update procedure that matches the Tag, one call
' per item, while the defaults button only changes check marks until Save is pressed. Each
' database step closes the shared gConString in its Finally block.
Imports System.Data
Imports System.Data.SqlClient

Namespace VELVATIX
Public Class FrmTunerVIDOP
    ''' <summary>
    ''' Column name read from each U_VIDOP_SELECT row. It is set only in Load, and it stays empty
    ''' for an unknown Tag, in which case SelectedKODOP is never called.
    ''' </summary>
    Private PR_Name_From_Tag As String = ""

    Private Sub FrmTunerVIDOP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim RC As Integer
        Dim Tagi As String

        ' The list is emptied before filling, so reopening or reloading never doubles the items.
        ChkListKODOP.Items.Clear()

        RC = VK.Read_VIDOP_ForCheckedListBox(ChkListKODOP, New DataSet, "", False, "PR_USLUG")

        ' Any nonzero code from the loader leaves an empty list with the bulk-select buttons off,
        ' and the Tag is never examined.
        If RC <> 0 Then
            ChkListKODOP.Items.Clear()
            btnSelectAll.Enabled = False
            btnUnSelectAll.Enabled = False
            Exit Sub
        End If

        ' Tag must be set before the form loads, because ToString on Nothing throws. Upper-casing
        ' both sides makes the match case-insensitive, so "kodop_for_kredit" selects the credit
        ' branch.
        Tagi = Me.Tag.ToString.Trim.ToUpper

        If Tagi = "VODOP_FROM_PS".ToUpper Then
            Me.Text = "Отображение кода вида работ, услуг и т.д. из ПС, в Платеже"
            btnDefault.Visible = False
            btnDefault.Enabled = False
            PR_Name_From_Tag = "PR_USLUG"

        ElseIf Tagi = "KODOP_FOR_KONTRAKT".ToUpper Then
            Me.Text = "Коды ВО, используемые в Платежах по ПС (контракты)"
            btnDefault.Visible = True
            btnDefault.Enabled = True
            PR_Name_From_Tag = "PR_KONTRAKT"

        ElseIf Tagi = "KODOP_FOR_KREDIT".ToUpper Then
            Me.Text = "Коды ВО, используемые в Платежах по ПС (кредитные договоры)"
            btnDefault.Visible = True
            btnDefault.Enabled = True
            PR_Name_From_Tag = "PR_KREDIT"

        Else
            ' Unknown Tag: every button that reads or writes the list is disabled, so Save can
            ' never reach its Select Case without a matching branch.
            MsgError("Сообщение для программиста: невозможно определить тэг для формы настройки кодов валютных операций (FrmTunerVIDOP.Load)", "Сообщение об ошибке")
            btnSelectAll.Enabled = False
            btnUnSelectAll.Enabled = False

            btnDefault.Visible = False
            btnDefault.Enabled = False

            btnFindKODOP.Enabled = False
            btnSave.Enabled = False
            Exit Sub
        End If

        ' This must run last because it needs both the loaded items and PR_Name_From_Tag.
        SelectedKODOP(ChkListKODOP)
    End Sub

    Private Sub SelectedKODOP(ByVal ChkListBox As System.Windows.Forms.CheckedListBox)
        Dim i As Integer
        Dim ii As Integer

        Dim da As SqlDataAdapter
        Dim ds As New DataSet

        ' Starting from all unchecked makes the marks reflect only the database, not earlier
        ' clicks.
        ChkLstBoxUnSelectAll(ChkListKODOP)

        Try
            da = New SqlDataAdapter("EXECUTE U_VIDOP_SELECT ", gConString)
            da.Fill(ds)

            For ii = 0 To ds.Tables(0).Rows.Count - 1
                ' A NULL flag counts as not set, and only the value 1 checks an item.
                If Not IsDBNull(ds.Tables(0).Rows(ii).Item(PR_Name_From_Tag.Trim.ToUpper)) Then
                    If Convert.ToInt32(ds.Tables(0).Rows(ii).Item(PR_Name_From_Tag.Trim.ToUpper)) = 1 Then
                        ' The text "KOD - NAMEOP" must match the loader's item format. FindString
                        ' is a case-insensitive prefix search returning the first hit, and a row
                        ' with no matching item gives -1 and is skipped.
                        i = ChkListBox.FindString(ds.Tables(0).Rows(ii).Item("KOD") & " - " & ds.Tables(0).Rows(ii).Item("NAMEOP"))
                        If i >= 0 Then
                            ChkListBox.SetItemChecked(i, True)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' On failure, items checked before the error stay checked.
            MsgError("Ошибка чтения информации из таблицы VIDOP." & Chr(13) & Chr(10) & ex.Message.ToString, Me.Text)
            Exit Sub

        Finally
            gConString.Close()
        End Try

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim i As Integer
        Dim da As SqlDataAdapter
        Dim ds As New DataSet

        Dim RC As Integer
        Dim Uslug As String = ""

        Try

            ' Every item is written, checked or not, so unchecking an item clears its flag in the
            ' database.
            For i = 0 To ChkListKODOP.Items.Count - 1
                If ChkListKODOP.GetItemChecked(i) Then
                    Uslug = "1"
                Else
                    Uslug = "0"
                End If

                ' Default statement for PR_USLUG. The Select Case below replaces it for each of
                ' the three known tags.
                da = New SqlDataAdapter("EXECUTE U_VIDOP_UPDATE_PR_USLUG" & _
                       " @KOD       = @KODVAL" & _
                       ", @PR_USLUG  = @PRVAL" _
                       & ", @RC        = 0", gConString)

                Select Case Me.Tag.ToString.Trim.ToUpper
                    Case "VODOP_FROM_PS".ToUpper
                        da = New SqlDataAdapter("EXECUTE U_VIDOP_UPDATE_PR_USLUG" & _
                                        " @KOD       = @KODVAL" & _
                                        ", @PR_USLUG  = @PRVAL" _
                                        & ", @RC        = 0", gConString)

                    Case "KODOP_FOR_KONTRAKT".ToUpper
                        da = New SqlDataAdapter("EXECUTE U_VIDOP_UPDATE_PR_KONTRAKT" & _
                                        " @KOD                = @KODVAL" & _
                                        ", @PR_KONTRAKT    = @PRVAL" _
                                        & ", @RC                 = 0", gConString)

                    Case "KODOP_FOR_KREDIT".ToUpper
                        da = New SqlDataAdapter("EXECUTE U_VIDOP_UPDATE_PR_KREDIT" & _
                                        " @KOD                = @KODVAL" & _
                                        ", @PR_KREDIT      = @PRVAL" _
                                        & ", @RC                 = 0", gConString)
                End Select

                ' The code is the first five characters of the trimmed item text, e.g. "01010 -
                ' ..." gives "01010". An item shorter than five characters throws, and the Catch
                ' below reports it.
                da.SelectCommand.Parameters.AddWithValue("@KODVAL", ChkListKODOP.Items.Item(i).ToString.Trim.Substring(0, 5))
                da.SelectCommand.Parameters.AddWithValue("@PRVAL", CInt(Uslug))

                ' Clearing keeps Rows(0) pointing at this call's result rather than a previous
                ' item's.
                ds.Clear()
                da.Fill(ds)
                ' The procedure answers with a one-row set holding RC. 0 means continue; any other
                ' value stops the loop. Items already written keep their new flag.
                RC = ds.Tables(0).Rows(0).Item("RC")

                Select Case RC
                    Case 10
                        MsgError("Ошибка при изменении признака кода вида валютной операции.", Me.Text)
                        Exit Sub

                    Case 0

                    Case Else
                        MsgError("Необработанный код возврата: " & RC.ToString, "Сообщение для программиста")
                        Exit Sub

                End Select
            Next

            ' Reached only when every item returned 0.
            MsgBox("Настройки применены.", MsgBoxStyle.Information, Me.Text)
        Catch ex As Exception
            MsgError("Ошибка при изменении признака кода вида валютной операции." & Chr(13) & Chr(10) & ex.ToString, Me.Text)
            Exit Sub

        Finally
            gConString.Close()
        End Try

    End Sub


    Private Sub btnFindKODOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindKODOP.Click
        Dim FindItem As Integer
        Dim FindInCmbForm As New FrmFindInCmb
        Dim notfind As Boolean

        ' Only a forward search is offered, so the case option and the up button are hidden.
        FindInCmbForm.ChkRegistr.Visible = False
        FindInCmbForm.btnFindUp.Visible = False
        FindInCmbForm.btnFindDown.Text = "Найти"
        FindInCmbForm.btnFindDown.Image = Nothing

        FindInCmbForm.ShowDialog()

        notfind = False
        ' The search runs however the dialog was closed. It is a case-insensitive prefix match
        ' from the item start, so "12" selects the first item beginning with "12".
        FindItem = ChkListKODOP.FindString(FindInCmbForm.tbFindText.Text.Trim)
        If FindItem >= 0 Then
            ChkListKODOP.SelectedIndex = FindItem
            ' Despite its name, notfind becomes True when a match is found, so the message below
            ' shows only on a miss.
            notfind = True
        End If

        If Not notfind Then
            MsgBox("Информация не найдена.", MsgBoxStyle.Information, FindInCmbForm.Text)
        End If

        FindInCmbForm.Dispose()

    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        ChkLstBoxSelectAll(ChkListKODOP)
    End Sub

    Private Sub btnUnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelectAll.Click
        ChkLstBoxUnSelectAll(ChkListKODOP)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        Dim i As Integer

        For i = 0 To ChkListKODOP.Items.Count - 1

            ' For VODOP_FROM_PS nothing changes, and the button is hidden for that tag anyway.
            Select Case Me.Tag.ToString.Trim.ToUpper
                Case "VODOP_FROM_PS".ToUpper

                Case "KODOP_FOR_KONTRAKT".ToUpper
                    ' Contract defaults: items whose first two characters appear in this list are
                    ' unchecked, and all others are checked. So "12..." ends unchecked while
                    ' "10..." and "35..." end checked.
                    If ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "01" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "02" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "12" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "13" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "30" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "40" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "41" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "42" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "43" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "50" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "51" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "52" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "53" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "54" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "55" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "56" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "60" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "61" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "70" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "99" Then
                        ChkListKODOP.SetItemChecked(i, False)
                    Else
                        ChkListKODOP.SetItemChecked(i, True)
                    End If

                Case "KODOP_FOR_KREDIT".ToUpper
                    ' Credit defaults. And binds tighter than Or, so the two Not tests apply only
                    ' to the "99" term. "99010" and "99090" end checked, any other "99..." code
                    ' ends unchecked, and "10..." ends unchecked here although it is checked for
                    ' contracts. Or and And evaluate every operand, so each item text must be at
                    ' least five characters long.
                    If ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "01" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "02" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "10" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "11" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "12" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "13" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "20" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "21" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "30" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "35" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "50" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "51" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "52" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "53" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "54" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "55" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "56" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "60" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "61" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "70" Or _
                       ChkListKODOP.Items.Item(i).ToString.Substring(0, 2) = "99" And _
                       Not (ChkListKODOP.Items.Item(i).ToString.Substring(0, 5) = "99010") And _
                       Not (ChkListKODOP.Items.Item(i).ToString.Substring(0, 5) = "99090") Then
                        ChkListKODOP.SetItemChecked(i, False)
                    Else
                        ChkListKODOP.SetItemChecked(i, True)
                    End If

            End Select

        Next

    End Sub

End Class
End Namespace
