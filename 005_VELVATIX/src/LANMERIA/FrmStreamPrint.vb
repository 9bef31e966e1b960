' Lets the user pick and batch-print documents for the resident and PS currently selected on the
' main form. On load, and whenever a filter radio button is clicked, FillChkListSPR runs the
' U_SPR_STREAM_PRINT stored procedure and rebuilds the checked list together with the aChkListSPR
' array, which holds the SPR_ID behind each list position. Printing first sends the PS and VBK
' reports chosen by the radio buttons, using the contract or credit variants, then PrintSPR prints
' each checked list entry. The list and aChkListSPR must be rebuilt together, since printing looks
' up IDs by list index.
Imports System.Data.SqlClient
Namespace LANMERIA
Public Class FrmStreamPrint
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' SPR_ID values that run in parallel with ChkListSPR items, so the entry at index k is the ID
    ''' of the item shown at index k. Each ReDim Preserve sizes it to the filled count plus one, so
    ''' there is always one spare slot at the end.
    ''' </summary>
    Private aChkListSPR() As Integer

    ''' <summary>
    ''' Sets the default radio choices (all documents, print VBK, print PS), copies the PS text from
    ''' the main form's combo, and loads the unfiltered list.
    ''' </summary>
    Private Sub FrmStreamPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rbAll.Checked = True
        rbPrintVBK.Checked = True
        rbPrintPS.Checked = True


        lblPS.Text = FrmMain.FCmbPS.Text

        Call FillChkListSPR(1)
    End Sub

    ''' <summary>
    ''' Type selects the filter: 1 shows every row, while 2, 3 and 4 show only rows with SORT_ORDER
    ''' 1, 2 or 3. The label prefix written for each item is what PrintSPR later reads to pick the
    ''' report, so these prefixes and that Select must stay in step.
    ''' </summary>
    Private Sub FillChkListSPR(ByVal Type As Integer)
        Dim cmd As SqlCommand
        Dim dt As New DataSet
        Dim da As SqlDataAdapter

        Dim i, j As Integer
        ChkListSPR.Items.Clear()

        ' Resets the ID array to a single slot so IDs from a previous filter cannot pair with new
        ' list items.
        ReDim aChkListSPR(0)

        Try
            ' Uses the shared connection; the Finally block closes it whether the fill succeeds or
            ' fails.
            gConString.Open()

            cmd = New SqlCommand("U_SPR_STREAM_PRINT", gConString)
            cmd.CommandType = CommandType.StoredProcedure
            cmd.Parameters.AddWithValue("@RESIDENT_ID", REFRESH.GetCurRESIDENT_ID)
            cmd.Parameters.AddWithValue("@PS_ID", REFRESH.GetCurPS_ID_From_Cmb.ToString)
            da = New SqlDataAdapter(cmd)
            da.Fill(dt)

            Select Case Type
                Case 1
                    ' In the unfiltered case the array slot is the row index i itself, not a
                    ' separate counter of added items.
                    For i = 0 To dt.Tables(0).Rows.Count - 1
                        Select Case CInt(dt.Tables(0).Rows(i)("SORT_ORDER"))
                            Case 1
                                ChkListSPR.Items.Add("ПД № " & CStr(dt.Tables(0).Rows(i)("SPR_ID")) & " от " & Format(CDate(dt.Tables(0).Rows(i)("D_PRED").ToString.Trim), "dd.MM.yyyy"))
                            Case 2
                                ChkListSPR.Items.Add("BO № " & CStr(dt.Tables(0).Rows(i)("SPR_ID")) & " от " & Format(CDate(dt.Tables(0).Rows(i)("D_PRED").ToString.Trim), "dd.MM.yyyy"))
                            Case 3
                                ChkListSPR.Items.Add("ПВРФ № " & CStr(dt.Tables(0).Rows(i)("SPR_ID")) & " от " & Format(CDate(dt.Tables(0).Rows(i)("D_PRED").ToString.Trim), "dd.MM.yyyy"))
                        End Select
                        ReDim Preserve aChkListSPR(i + 1)
                        aChkListSPR(i) = Convert.ToInt32(dt.Tables(0).Rows(i)("SPR_ID"))
                    Next
                Case 2
                    ' j counts only matching rows. For example, with rows of SORT_ORDER 2, 1, 1
                    ' under Type 2, the two matches land in slots 0 and 1 and the array ends with
                    ' three slots.
                    j = 0
                    For i = 0 To dt.Tables(0).Rows.Count - 1
                        If CInt(dt.Tables(0).Rows(i)("SORT_ORDER")) = 1 Then
                            ChkListSPR.Items.Add("ПД № " & CStr(dt.Tables(0).Rows(i)("SPR_ID")) & " от " & Format(CDate(dt.Tables(0).Rows(i)("D_PRED").ToString.Trim), "dd.MM.yyyy"))
                            ReDim Preserve aChkListSPR(j + 1)
                            aChkListSPR(j) = Convert.ToInt32(dt.Tables(0).Rows(i)("SPR_ID"))
                            j = j + 1
                        End If
                    Next
                Case 3
                    j = 0
                    For i = 0 To dt.Tables(0).Rows.Count - 1
                        If CInt(dt.Tables(0).Rows(i)("SORT_ORDER")) = 2 Then
                            ChkListSPR.Items.Add("BO № " & CStr(dt.Tables(0).Rows(i)("SPR_ID")) & " от " & Format(CDate(dt.Tables(0).Rows(i)("D_PRED").ToString.Trim), "dd.MM.yyyy"))
                            ReDim Preserve aChkListSPR(j + 1)
                            aChkListSPR(j) = Convert.ToInt32(dt.Tables(0).Rows(i)("SPR_ID"))
                            j = j + 1
                        End If
                    Next
                Case 4
                    j = 0
                    For i = 0 To dt.Tables(0).Rows.Count - 1
                        If CInt(dt.Tables(0).Rows(i)("SORT_ORDER")) = 3 Then
                            ChkListSPR.Items.Add("ПВРФ № " & CStr(dt.Tables(0).Rows(i)("SPR_ID")) & " от " & Format(CDate(dt.Tables(0).Rows(i)("D_PRED").ToString.Trim), "dd.MM.yyyy"))
                            ReDim Preserve aChkListSPR(j + 1)
                            aChkListSPR(j) = Convert.ToInt32(dt.Tables(0).Rows(i)("SPR_ID"))
                            j = j + 1
                        End If
                    Next
            End Select

            ' The select-all and unselect-all buttons are enabled only when the list has something
            ' to check.
            If ChkListSPR.Items.Count > 0 Then
                btnSelectAllSPR.Enabled = True
                btnUnSelectAllSPR.Enabled = True
            Else
                btnSelectAllSPR.Enabled = False
                btnUnSelectAllSPR.Enabled = False
            End If
        Catch ex As Exception
            ' On failure, the list keeps whatever rows were added before the exception.
            MsgError("Ошибка выполнения хранимой процедуры U_SPR_STREAM_PRINT" & vbCrLf & ex.Message.ToString, "Сообщение об ошибке")
        Finally
            gConString.Close()
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' Stops only when nothing at all is chosen: neither PS nor VBK printing and no checked
        ' documents. If either print radio is on, those reports still go out even with an empty
        ' list.
        If ((rbNotPrintPS.Checked) And (rbNotPrintVBK.Checked) And (ChkListSPR.CheckedIndices.Count = 0)) Then
            MsgInf("Выберите документы для печати", "Потоковая печать документов")
            Exit Sub
        End If

        ' The PS type decides between the contract and credit variants of both the PS and VBK
        ' reports.
        If IsCurPS_Contract_From_Cmb() = True Then
            If rbPrintPS.Checked = True Then
                FrmReportViewer.Print_Contract(1, GetCurRESIDENT_ID.ToString, GetCurPS_ID_From_Cmb.ToString, FrmMain.FCmbPS.Text)
            End If
            If rbPrintVBK.Checked = True Then
                FrmReportViewer.Print_VBK1_KONTRAKT(1, GetCurRESIDENT_ID.ToString, REFRESH.GetCurPS_ID_From_Cmb.ToString, "", "")
            End If
        Else
            If rbPrintPS.Checked = True Then
                FrmReportViewer.Print_Credit(1, GetCurRESIDENT_ID.ToString, GetCurPS_ID_From_Cmb.ToString, FrmMain.FCmbPS.Text)
            End If
            If rbPrintVBK.Checked = True Then
                FrmReportViewer.Print_VBK_KREDIT(1, GetCurRESIDENT_ID.ToString, REFRESH.GetCurPS_ID_From_Cmb.ToString, "", "")
            End If
        End If
        ' Checked documents are printed after the PS and VBK reports, in list order.
        Call PrintSPR()
    End Sub

    Private Sub PrintSPR()
        Dim i As Integer
        Dim strSPR_ID As String
        Dim strSPR_TYPE As String
        Dim s As String

        ' For each checked item, the report type comes from the first two characters of its label,
        ' and the ID comes from aChkListSPR at that item's list index. For example, a checked
        ' label starting "ПВРФ № 57" yields "ПВ" and routes to Print_SPR_RUB with the ID stored at
        ' that index. Labels matching none of the three prefixes print nothing.
        For i = 0 To ChkListSPR.CheckedIndices.Count - 1
            strSPR_TYPE = ChkListSPR.CheckedItems(i).ToString.Trim.Substring(0, 2)
            strSPR_ID = Me.aChkListSPR(ChkListSPR.CheckedIndices(i)).ToString.Trim
            s = strSPR_TYPE
            Select Case s
                Case "ПД"
                    Call FrmReportViewer.Print_SPR_CONFIRM(1, CInt(strSPR_ID), GetCurPS_ID_From_Cmb, REFRESH.GetCurRESIDENT_ID)
                Case "BO"
                    Call FrmReportViewer.Print_SPR_VAL_OPR(1, CInt(strSPR_ID), REFRESH.GetCurRESIDENT_ID)
                Case "ПВ"
                    Call FrmReportViewer.Print_SPR_RUB(1, CInt(strSPR_ID), GetCurRESIDENT_ID)
            End Select
        Next
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnSelectAllSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAllSPR.Click
        ChkLstBoxSelectAll(ChkListSPR)
    End Sub

    Private Sub btnUnSelectAllSPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnSelectAllSPR.Click
        ChkLstBoxUnSelectAll(ChkListSPR)
    End Sub

    ''' <summary>
    ''' Each filter button rebuilds the list from the database, so any checks the user had made are
    ''' lost.
    ''' </summary>
    Private Sub rbAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAll.Click
        Call FillChkListSPR(1)
    End Sub

    Private Sub rbSPR_CONFIRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSPR_CONFIRM.Click
        Call FillChkListSPR(2)
    End Sub

    Private Sub rbSPR_VAL_OPR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSPR_VAL_OPR.Click
        Call FillChkListSPR(3)
    End Sub

    Private Sub rbSPR_RUB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSPR_RUB.Click
        Call FillChkListSPR(4)
    End Sub
End Class
End Namespace
