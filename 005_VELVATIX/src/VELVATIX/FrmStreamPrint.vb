' Lets the user batch-print documents for the deal passport selected in the main form's combo box.
' On load it stops if no passport is selected. Otherwise it fills a checked list with SPR rows
' returned by the stored procedure U_SPR_STREAM_PRINT, and keeps their SPR_ID values in a parallel
' array. The radio buttons reload that list filtered by SORT_ORDER. Printing first sends the
' passport and VBK reports, if chosen, in their contract or credit variant. It then prints each
' checked SPR through a report method chosen from the first three characters of the item's text.
Imports System.Data.SqlClient
Namespace VELVATIX
Public Class FrmStreamPrint
    ''' <summary>
    ''' SPR_ID values stored at the same index as their ChkListSPR item. PrintSPR turns a checked
    ''' index into an ID through this array, so both must be rebuilt together.
    ''' </summary>
    Private aChkListSPR() As Integer


    Private Sub FrmStreamPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A passport ID of zero or less means nothing is selected, so the form closes before any
        ' control is set up.
        If VELVATIX.REFRESH.GetCurPS_ID_From_Cmb() <= 0 Then
            MsgError("Не выбран Паспорт сделки.", Me.Text)
            Me.Close()
            Exit Sub
        End If
        ' These defaults list every SPR kind and print both passport and VBK, which matches the
        ' FillChkListSPR(1) call below.
        rbAll.Checked = True
        rbPrintVBK.Checked = True
        rbPrintPS.Checked = True
        lblPS.Text = FrmMain.FCmbPS.Text
        FillChkListSPR(1)
    End Sub


    ''' <summary>
    ''' Type picks the filter: 1 lists all rows, 2 only SORT_ORDER 1, 3 only SORT_ORDER 2, 4 only
    ''' SORT_ORDER 3. Each item's text starts with a kind prefix that PrintSPR later reads back.
    ''' </summary>
    Private Sub FillChkListSPR(ByVal Type As Integer)
        Dim da As SqlDataAdapter
        Dim ds As New DataSet
        Dim Rw As Integer
        Dim Scr As String
        Dim Pr As Integer

        ChkListSPR.Items.Clear()
        ' Clearing both the list and the array restarts their indices at zero so they stay
        ' aligned.
        ReDim aChkListSPR(0)
        Try
            ' The shared connection is opened here and closed in Finally, including when the
            ' procedure or Fill fails.
            gConString.Open()
            Scr = "EXECUTE U_SPR_STREAM_PRINT " & _
                  "        @RESIDENT_ID = " & VELVATIX.REFRESH.GetCurRESIDENT_ID.ToString & ", " & _
                  "        @PS_ID      = '" & VELVATIX.REFRESH.GetCurPS_ID_From_Cmb().ToString & "'"
            da = New SqlDataAdapter(Scr, gConString)
            da.Fill(ds)
            Select Case Type
                Case 1
                    For Rw = 0 To ds.Tables(0).Rows.Count - 1
                        Select Case CInt(ds.Tables(0).Rows(Rw).Item("SORT_ORDER"))
                            Case 1 ' СПД
                                ChkListSPR.Items.Add( _
                                    "СПД № " & CStr(ds.Tables(0).Rows(Rw).Item("SPR_ID")) & " от " & _
                                    Format(ds.Tables(0).Rows(Rw).Item("D_PRED"), "dd.MM.yyyy") & _
                                    IIf(ds.Tables(0).Rows(Rw).Item("KOR_SPR").ToString.Trim = "*", "  (с признаком корректировки)", ""))
                            Case 2 ' CВО
                                ChkListSPR.Items.Add( _
                                    "СBO № " & CStr(ds.Tables(0).Rows(Rw).Item("SPR_ID")) & " от " & _
                                    Format(ds.Tables(0).Rows(Rw).Item("D_PRED"), "dd.MM.yyyy") & _
                                    IIf(ds.Tables(0).Rows(Rw).Item("KOR_SPR").ToString.Trim = "*", "  (с признаком корректировки)", ""))
                            Case 3 ' СПВРФ
                                ChkListSPR.Items.Add( _
                                    "СПВРФ № " & CStr(ds.Tables(0).Rows(Rw).Item("SPR_ID")) & " от " & _
                                    Format(ds.Tables(0).Rows(Rw).Item("D_PRED"), "dd.MM.yyyy"))
                        End Select
                        ' The array is grown before the write so that index Rw exists.
                        ReDim Preserve aChkListSPR(Rw + 1)
                        aChkListSPR(Rw) = Convert.ToInt32(ds.Tables(0).Rows(Rw).Item("SPR_ID"))
                    Next
                Case 2
                    ' Pr counts only matching rows, so the array index follows the list index. For
                    ' example, rows with SORT_ORDER 2, 1, 1 under Type 2 give items 0 and 1 from
                    ' rows 1 and 2.
                    Pr = 0
                    For Rw = 0 To ds.Tables(0).Rows.Count - 1
                        If CInt(ds.Tables(0).Rows(Rw).Item("SORT_ORDER")) = 1 Then
                            ChkListSPR.Items.Add( _
                                "СПД № " & CStr(ds.Tables(0).Rows(Rw).Item("SPR_ID")) & " от " & _
                                Format(ds.Tables(0).Rows(Rw).Item("D_PRED"), "dd.MM.yyyy") & _
                                IIf(ds.Tables(0).Rows(Rw).Item("KOR_SPR").ToString.Trim = "*", "  (с признаком корректировки)", ""))
                            ReDim Preserve aChkListSPR(Pr + 1)
                            aChkListSPR(Pr) = Convert.ToInt32(ds.Tables(0).Rows(Rw).Item("SPR_ID"))
                            Pr = Pr + 1
                        End If
                    Next
                Case 3
                    Pr = 0
                    For Rw = 0 To ds.Tables(0).Rows.Count - 1
                        If CInt(ds.Tables(0).Rows(Rw).Item("SORT_ORDER")) = 2 Then
                            ChkListSPR.Items.Add( _
                                "СBO № " & CStr(ds.Tables(0).Rows(Rw).Item("SPR_ID")) & " от " & _
                                Format(ds.Tables(0).Rows(Rw).Item("D_PRED"), "dd.MM.yyyy") & _
                                IIf(ds.Tables(0).Rows(Rw).Item("KOR_SPR").ToString.Trim = "*", "  (с признаком корректировки)", ""))
                            ReDim Preserve aChkListSPR(Pr + 1)
                            aChkListSPR(Pr) = Convert.ToInt32(ds.Tables(0).Rows(Rw).Item("SPR_ID"))
                            Pr = Pr + 1
                        End If
                    Next
                Case 4
                    Pr = 0
                    For Rw = 0 To ds.Tables(0).Rows.Count - 1
                        If CInt(ds.Tables(0).Rows(Rw).Item("SORT_ORDER")) = 3 Then
                            ChkListSPR.Items.Add( _
                                "СПВРФ № " & CStr(ds.Tables(0).Rows(Rw).Item("SPR_ID")) & " от " & _
                                Format(ds.Tables(0).Rows(Rw).Item("D_PRED"), "dd.MM.yyyy"))
                            ReDim Preserve aChkListSPR(Pr + 1)
                            aChkListSPR(Pr) = Convert.ToInt32(ds.Tables(0).Rows(Rw).Item("SPR_ID"))
                            Pr = Pr + 1
                        End If
                    Next
            End Select
            ' Select-all and unselect-all are only usable when the list has items.
            If ChkListSPR.Items.Count > 0 Then
                Me.btnSelectAllSPR.Enabled = True
                Me.btnUnSelectAllSPR.Enabled = True
            Else
                Me.btnSelectAllSPR.Enabled = False
                Me.btnUnSelectAllSPR.Enabled = False
            End If
        Catch ex As Exception
            ' The error is shown and the list keeps whatever items were added before the failure.
            MsgError("Ошибка при выполнении хранимой процедуры U_SPR_STREAM_PRINT: " & vbCrLf & ex.ToString, _
                     "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Sub


    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Printing is refused only when both "not print" options are chosen and no SPR is checked.
        If rbNotPrintPS.Checked And rbNotPrintVBK.Checked And ChkListSPR.CheckedIndices.Count = 0 Then
            MsgInf("Выберите документы для печати", "Потоковая печать документов")
            Exit Sub
        End If
        ' Buttons are disabled during printing and restored in Finally, even if a report call
        ' throws.
        Me.btnPrint.Enabled = False
        Me.btnClose.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        Try

            ' The passport kind decides between the contract and credit variants of the passport
            ' and VBK reports.
            If VELVATIX.REFRESH.IsCurPS_Contract_From_Cmb() Then
                If Me.rbPrintPS.Checked Then
                    FrmReportViewer.Print_Contract(1, VELVATIX.REFRESH.GetCurRESIDENT_ID.ToString, VELVATIX.REFRESH.GetCurPS_ID_From_Cmb.ToString, FrmMain.FCmbPS.Text)
                End If
                If Me.rbPrintVBK.Checked Then
                    FrmReportViewer.Print_VBK1_KONTRAKT(1, VELVATIX.REFRESH.GetCurRESIDENT_ID.ToString, VELVATIX.REFRESH.GetCurPS_ID_From_Cmb.ToString, "", "")
                End If
            Else
                If Me.rbPrintPS.Checked Then
                    FrmReportViewer.Print_Credit(1, VELVATIX.REFRESH.GetCurRESIDENT_ID.ToString, VELVATIX.REFRESH.GetCurPS_ID_From_Cmb.ToString, FrmMain.FCmbPS.Text)
                End If
                If Me.rbPrintVBK.Checked Then
                    FrmReportViewer.Print_VBK_KREDIT(1, VELVATIX.REFRESH.GetCurRESIDENT_ID.ToString, VELVATIX.REFRESH.GetCurPS_ID_From_Cmb.ToString, "", "")
                End If
            End If

            ' Checked SPR documents print after the passport and VBK reports.
            PrintSPR()
        Finally
            Me.btnPrint.Enabled = True
            Me.btnClose.Enabled = True
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub PrintSPR()
        Dim Rw As Integer
        Dim sType, sSPR_ID As String
        ' CheckedItems and CheckedIndices list the same items in the same order, so the text and
        ' the ID taken at Rw belong together.
        For Rw = 0 To ChkListSPR.CheckedIndices.Count - 1
            ' Only the first three characters are compared: for example, "СПВРФ № 12 от ..." gives
            ' "СПВ". These prefixes must match the Case strings below character for character.
            ' Items that match no Case print nothing.
            sType = ChkListSPR.CheckedItems(Rw).ToString.Trim.Substring(0, 3)
            sSPR_ID = Me.aChkListSPR(ChkListSPR.CheckedIndices(Rw)).ToString.Trim
            Select Case sType
                Case "СПД"
                    ' Only the confirmation report also receives the passport ID.
                    FrmReportViewer.Print_SPR_CONFIRM(1, CInt(sSPR_ID), VELVATIX.REFRESH.GetCurPS_ID_From_Cmb, VELVATIX.REFRESH.GetCurRESIDENT_ID)
                Case "СBO"
                    FrmReportViewer.Print_SPR_VAL_OPR(1, CInt(sSPR_ID), VELVATIX.REFRESH.GetCurRESIDENT_ID)
                Case "СПВ"
                    FrmReportViewer.Print_SPR_RUB(1, CInt(sSPR_ID), VELVATIX.REFRESH.GetCurRESIDENT_ID)
            End Select
        Next
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub btnSelectAllSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAllSPR.Click
        VK.ChkLstBoxSelectAll(Me.ChkListSPR)
    End Sub


    Private Sub btnUnSelectAllSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelectAllSPR.Click
        VK.ChkLstBoxUnSelectAll(Me.ChkListSPR)
    End Sub


    ''' <summary>
    ''' Each filter click reloads from the database, which drops any existing checks.
    ''' </summary>
    Private Sub rbAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAll.Click
        FillChkListSPR(1)
    End Sub

    Private Sub rbSPR_CONFIRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSPR_CONFIRM.Click
        FillChkListSPR(2)
    End Sub

    Private Sub rbSPR_VAL_OPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSPR_VAL_OPR.Click
        FillChkListSPR(3)
    End Sub

    Private Sub rbSPR_RUB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSPR_RUB.Click
        FillChkListSPR(4)
    End Sub

End Class
End Namespace
