' Rebuilds the document-name list for the entered date, or for today, then restores earlier
' selections that still match exactly.
Namespace VELVATIX
Partial Public Class FrmSPR_CONFIRMD
    Inherits System.Windows.Forms.Form

    Private Sub FillCmbKODD()

        ' Saved before the list is cleared so both selections can be restored afterwards.
        Dim KODD As String = cmbKODD.Text
        Dim VV As String = cmbDIRECTION.Text

        cmbKODD.Items.Clear()
        Dim rc As Integer
        If tbD_PRED.Text.Trim.Length > 0 Then
            rc = Read_CONFIRM_DOC_NAMES(cmbKODD, DS_CONFIRM_DOC, tbD_PRED.Text.Trim, "")
        Else
            rc = Read_CONFIRM_DOC_NAMES(cmbKODD, DS_CONFIRM_DOC, Format(DateTime.Now, "dd.MM.yyyy"), "")
        End If

        If rc = 0 Then
            cmbKODD.SelectedIndex = -1

        End If
        ' FindStringExact returns -1 when nothing matches, which leaves no item selected.
        cmbKODD.SelectedIndex = cmbKODD.FindStringExact(KODD)
        cmbDIRECTION.SelectedIndex = cmbDIRECTION.FindStringExact(VV)

    End Sub

End Class
End Namespace
