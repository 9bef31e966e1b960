' Validation and auto-fill helpers for the payment form. The three CHECK_ functions each read an
' id from the row of a loaded DataSet that matches a combo's selected index. They run a stored
' procedure through a SqlDataAdapter on gConString and read outputs from the first result row.
' They report errors through MsgError and close gConString in Finally. CHECK_DIR_AND_KODOP
' validates direction against operation code in memory. The AutoFill subs copy values from the
' selected DS_PS row into other combos, but only when VK.CheckParamForControl allows it for the
' current ADD or EDIT mode.
Imports System.Data.SqlClient

Namespace LANMERIA
Partial Public Class FrmOplataD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the procedure's RC is 0. RC 10 shows a not-found message, RC 100
    ''' returns False silently, and any other RC also leaves False. The six ByRef strings receive
    ''' the procedure's output columns, with DBNull turned into "". On an exception they may be only
    ''' partly assigned.
    ''' </summary>
    Private Function CHECK_SUMK_PS(ByVal Mode As String, ByRef SUMK_PS As String, ByRef SUMK_ZACH As String, ByRef SUMK_SPIS As String, ByRef SUMK_N_ZADOL As String, ByRef SUMK_99010_ZACH As String, ByRef SUMK_99010_SPIS As String) As Boolean
        Dim DA_CHECK_SUMK As SqlDataAdapter
        Dim DS_CHECK_SUMK As New DataSet
        Dim RC, ID As Integer
        Dim PASSD_ID As String

        CHECK_SUMK_PS = False

        Try
            ' Combo item i maps directly to DS_PS row i. An index of -1 throws here, and the Catch
            ' below reports it.
            ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex)("PS_ID")

            ' In ADD mode no saved payment exists yet, so @OPL_ID is sent as SQL NULL. In edit
            ' mode ID_Saved is sent.
            If Mode = "ADD" Then
                PASSD_ID = "NULL"
            Else
                PASSD_ID = ID_Saved.ToString
            End If

            ' Ids and the sum are concatenated into the text, while currency and KODOP go as real
            ' parameters. DIRECTION index 0 sends '1' and any other index sends '2'. The output
            ' arguments are passed as NULL or 0, and their values are read back as columns of the
            ' result row.
            DA_CHECK_SUMK = New SqlDataAdapter("EXECUTE U_OPLATA_CHECK_SUMK  " & _
                                               "@RESIDENT_ID     = " & RESIDENT_ID_Saved.ToString & ", " & _
                                               " @PS_ID           = " & ID.ToString & ", " & _
                                               " @VALK_OPLATA     = @pVALK_OPLATA, " & _
                                               " @SUMK_OPLATA     = " & FormatSumForSQL(tbSUMK.Text.Trim) & _
                                               ", @DIRECTION       = '" & IIf(cmbDIRECTION.SelectedIndex = 0, "1", "2") & "', " & _
                                               " @OPL_ID          = " & PASSD_ID & ", " & _
                                               " @KODOP           = @pKODOP, " & _
                                               " @SUMK_PS         = NULL , " & _
                                               " @SUMK_SPIS       = NULL , " & _
                                               " @SUMK_ZACH       = NULL , " & _
                                               " @SUMK_N_ZADOL    = NULL , " & _
                                               " @SUMK_99010_ZACH = NULL , " & _
                                               " @SUMK_99010_SPIS = NULL , " & _
                                               " @RC              = 0", gConString)
            DA_CHECK_SUMK.SelectCommand.Parameters.AddWithValue("@pVALK_OPLATA", cmbVALK.Text.Trim)
            DA_CHECK_SUMK.SelectCommand.Parameters.AddWithValue("@pKODOP", cmbKODOP.Text.Trim())
            DA_CHECK_SUMK.Fill(DS_CHECK_SUMK)

            ' A result with no rows makes Rows(0) throw, which ends in the Catch with the function
            ' still False.
            If IsDBNull(DS_CHECK_SUMK.Tables(0).Rows(0)("SUMK_PS")) Then
                SUMK_PS = ""
            Else
                SUMK_PS = DS_CHECK_SUMK.Tables(0).Rows(0)("SUMK_PS").ToString
            End If

            If IsDBNull(DS_CHECK_SUMK.Tables(0).Rows(0)("SUMK_SPIS")) Then
                SUMK_SPIS = ""
            Else
                SUMK_SPIS = DS_CHECK_SUMK.Tables(0).Rows(0)("SUMK_SPIS").ToString
            End If

            If IsDBNull(DS_CHECK_SUMK.Tables(0).Rows(0)("SUMK_ZACH")) Then
                SUMK_ZACH = ""
            Else
                SUMK_ZACH = DS_CHECK_SUMK.Tables(0).Rows(0)("SUMK_ZACH").ToString
            End If

            If IsDBNull(DS_CHECK_SUMK.Tables(0).Rows(0)("SUMK_N_ZADOL")) Then
                SUMK_N_ZADOL = ""
            Else
                SUMK_N_ZADOL = DS_CHECK_SUMK.Tables(0).Rows(0)("SUMK_N_ZADOL").ToString
            End If

            If IsDBNull(DS_CHECK_SUMK.Tables(0).Rows(0)("SUMK_99010_ZACH")) Then
                SUMK_99010_ZACH = ""
            Else
                SUMK_99010_ZACH = DS_CHECK_SUMK.Tables(0).Rows(0)("SUMK_99010_ZACH").ToString
            End If

            If IsDBNull(DS_CHECK_SUMK.Tables(0).Rows(0)("SUMK_99010_SPIS")) Then
                SUMK_99010_SPIS = ""
            Else
                SUMK_99010_SPIS = DS_CHECK_SUMK.Tables(0).Rows(0)("SUMK_99010_SPIS").ToString
            End If

            RC = DS_CHECK_SUMK.Tables(0).Rows(0)("RC")

            ' Cases 10 and 100 re-assign the default False. A code not listed here also falls
            ' through with False and no message.
            Select Case RC
                Case 10
                    MsgError("Паспорт сделки или предыдущее условие контракта (кредитного договора)" & vbNewLine & _
                                "c указанным кодом валюты не найдены в базе данных.", Text)
                    CHECK_SUMK_PS = False
                Case 100
                    CHECK_SUMK_PS = False
                Case 0
                    CHECK_SUMK_PS = True
            End Select

        Catch Exp As Exception
            MsgError("Ошибка при выполнении процедуры U_OPLATA_CHECK_SUMK." & vbNewLine & Exp.Message.ToString, Text)
        Finally
            ' Runs after a normal return and after an exception alike, so the shared connection is
            ' left closed either way.
            gConString.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the chosen account exists and has a non-null TYPE_SCHET_ID. A missing
    ''' account, a null type or an error returns False.
    ''' </summary>
    Private Function CHECK_TYPE_SCHET() As Boolean
        Dim DA_SCHET_SELECT As SqlDataAdapter
        Dim DS_SCHET_SELECT As New DataSet
        Dim ID As String

        CHECK_TYPE_SCHET = False

        Try
            ' Combo item i maps to DS_SCHET row i - 1, for example item 3 to row 2. Choosing item
            ' 0 asks for row -1, which throws and is reported by the Catch.
            ID = DS_SCHET.Tables(0).Rows(cmbNumSchet.SelectedIndex - 1)("SCHET_ID")

            DA_SCHET_SELECT = New SqlDataAdapter("EXECUTE U_SCHET_SELECT_BY_ID  " & _
                                                 "@RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & ", " & _
                                                 "@SCHET_ID     = " & ID.ToString, gConString)
            DA_SCHET_SELECT.Fill(DS_SCHET_SELECT)

            ' An empty result is reported as a missing account rather than left to throw on
            ' Rows(0).
            If DS_SCHET_SELECT.Tables(0).Rows.Count <= 0 Then
                MsgError("Счёт не найден в базе данных.", Text)
                CHECK_TYPE_SCHET = False
                Exit Function
            End If

            If IsDBNull(DS_SCHET_SELECT.Tables(0).Rows(0)("TYPE_SCHET_ID")) Then
                CHECK_TYPE_SCHET = False
            Else
                CHECK_TYPE_SCHET = True
            End If

            ' Leaving here still runs the Finally block.
            Exit Function

        Catch Exp As Exception
            MsgError("Ошибка при выполнении процедуры U_SCHET_SELECT_BY_ID." & vbNewLine & Exp.Message.ToString, Text)
        Finally
            gConString.Close()
        End Try
    End Function
    ''' <summary>
    ''' Checks the operation date tbD_REFER against the selected PS through U_CHECK_D_PS and returns
    ''' the procedure's D_PS in D_PS, or "" if it is null. RC codes map to the result as in
    ''' CHECK_SUMK_PS: 0 gives True, 10 shows a message, and any other code gives False.
    ''' </summary>
    Private Function CHECK_D_PS(ByRef D_PS As String) As Boolean
        Dim DA_CHECK_PS As SqlDataAdapter
        Dim DS_CHECK_PS As New DataSet
        Dim RC, ID As Integer
        CHECK_D_PS = False

        Try
            ID = DS_PS.Tables(0).Rows(cmbPS.SelectedIndex)("PS_ID")

            DA_CHECK_PS = New SqlDataAdapter("EXECUTE U_CHECK_D_PS  " & _
                                             "@RESIDENT_ID  = " & RESIDENT_ID_Saved.ToString & ", " & _
                                             " @PS_ID        = " & ID.ToString & ", " & _
                                             " @D_OPER       = " & FormatDateForSQL(tbD_REFER.Text.Trim) & ", " & _
                                             " @D_PS         = NULL , " & _
                                             " @RC           = 0", gConString)
            DA_CHECK_PS.Fill(DS_CHECK_PS)

            If IsDBNull(DS_CHECK_PS.Tables(0).Rows(0)("D_PS")) Then
                D_PS = ""
            Else
                D_PS = DS_CHECK_PS.Tables(0).Rows(0)("D_PS").ToString
            End If

            RC = DS_CHECK_PS.Tables(0).Rows(0)("RC")

            Select Case RC
                Case 10
                    MsgError("Паспорт сделки не найден в базе данных.", Text)
                    CHECK_D_PS = False
                Case 100
                    CHECK_D_PS = False
                Case 0
                    CHECK_D_PS = True
            End Select

        Catch Exp As Exception
            MsgError("Ошибка при выполнении процедуры U_CHECK_D_PS." & vbNewLine & Exp.Message.ToString, Text)
        Finally
            gConString.Close()
        End Try
    End Function
    ''' <summary>
    ''' Starts as True and turns False only for the direction and code pairs listed. It expects at
    ''' least one character in pDIRECTION and two in pKODOP for the Substring calls. The rule set
    ''' depends on whether VK.IsNumberPSKontract accepts pN_PS.
    ''' </summary>
    Private Function CHECK_DIR_AND_KODOP(ByVal pN_PS As String, ByVal pDIRECTION As String, ByVal pKODOP As String) As Boolean
        CHECK_DIR_AND_KODOP = True

        If VK.IsNumberPSKontract(pN_PS) Then
            ' For example, direction "1" with KODOP "11xxx" or "12020" gives False. Direction "1"
            ' with "12010" stays True, because that code is only rejected under direction "2"
            ' below.
            If (pDIRECTION.Trim.Substring(0, 1) = "1") And (pKODOP.Trim.Substring(0, 2) = "11" Or pKODOP.Trim.Substring(0, 2) = "21" Or pKODOP.Trim = "12020" Or pKODOP.Trim = "12040" Or pKODOP.Trim = "12060" Or pKODOP.Trim = "30020" Or pKODOP.Trim = "30040") Then
                CHECK_DIR_AND_KODOP = False
            ElseIf (pDIRECTION.Trim.Substring(0, 1) = "2") And (pKODOP.Trim.Substring(0, 2) = "10" Or pKODOP.Trim.Substring(0, 2) = "20" Or pKODOP.Trim = "12010" Or pKODOP.Trim = "12030" Or pKODOP.Trim = "12050" Or pKODOP.Trim = "30010" Or pKODOP.Trim = "30030") Then
                CHECK_DIR_AND_KODOP = False
            End If
        Else
            ' In VB, And binds tighter than Or, so this reads as prefix 40, or prefix 42 other
            ' than 42050. Direction "1" with "42010" gives False, while "42050" stays True. The
            ' same grouping applies to 41 and 43050 below.
            If (pDIRECTION.Trim.Substring(0, 1) = "1") And (pKODOP.Trim.Substring(0, 2) = "40" Or pKODOP.Trim.Substring(0, 2) = "42" And Not pKODOP.Trim = "42050") Then
                CHECK_DIR_AND_KODOP = False
            ElseIf (pDIRECTION.Trim.Substring(0, 1) = "2") And (pKODOP.Trim.Substring(0, 2) = "41" Or pKODOP.Trim.Substring(0, 2) = "43" And Not pKODOP.Trim = "43050") Then
                CHECK_DIR_AND_KODOP = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Fills the service-type combo from the selected PS row, and only for operation codes whose
    ''' VK.Read_VIDOP_BY_KOD result is "1". Every other outcome clears the combo, including failed
    ''' preconditions.
    ''' </summary>
    Private Sub AutoFillVID_USLUG()
        Dim i As Integer = 0
        Dim vid_op As String = ""
        i = cmbPS.SelectedIndex
        ' A PS text of exactly 22 characters, together with a selected KODOP, is required before
        ' anything is filled.
        If i >= 0 And cmbPS.Text.Length = 22 And cmbKODOP.SelectedIndex >= 0 And cmbKODOP.Text.Length > 0 And VK.CheckParamForControl(IIf(Priz_ADD, "ADD", "EDIT"), blnTunerOplataDAutoFillVID_USLUG) Then
            vid_op = VK.Read_VIDOP_BY_KOD(cmbKODOP.Text.Trim)
            If vid_op = "1" Then
                If Not IsDBNull(DS_PS.Tables(0).Rows(i)("VID_USLUG")) Then
                    ' FindStringExact returns -1 when the stored text has no matching item, so an
                    ' unknown value also clears the combo.
                    cmbVID_USLUG.SelectedIndex = cmbVID_USLUG.FindStringExact(DS_PS.Tables(0).Rows(i)("VID_USLUG"))
                Else
                    cmbVID_USLUG.SelectedIndex = -1
                End If
            Else
                cmbVID_USLUG.SelectedIndex = -1 ' если не услуга, то чистим поле услуг
            End If
        Else
            cmbVID_USLUG.SelectedIndex = -1 'при выборе КОДОП-а и/или при выборе пустого номера контракта(или его отсутствии в списке)чистим поле услуг
        End If
    End Sub

    ''' <summary>
    ''' Selects the partner linked to the chosen PS. Unlike AutoFillVID_USLUG, this sub leaves the
    ''' partner combo unchanged when its preconditions fail.
    ''' </summary>
    Private Sub AutoFillIN_PARTNER()
        Dim i As Integer = 0
        Dim id_partner As String = ""

        If cmbPS.SelectedIndex >= 0 And cmbPS.Text.Length = 22 And VK.CheckParamForControl(IIf(Priz_ADD, "ADD", "EDIT"), blnTunerOplataDAutoFillInPartner) Then
            If IsDBNull(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex)("PARTNER_ID")) Then
                cmbListInPartner.SelectedIndex = -1
            Else
                ' The loop does not stop at a match, so if PARTNER_ID repeats, the last matching
                ' row wins. With no match the current selection stays as it was.
                For i = 0 To DS_IN_PARTNER.Tables(0).Rows.Count - 1
                    If CInt(DS_IN_PARTNER.Tables(0).Rows(i)("PARTNER_ID")) = CInt(DS_PS.Tables(0).Rows(cmbPS.SelectedIndex)("PARTNER_ID")) Then
                        ' Combo item i + 1 shows DS_IN_PARTNER row i, for example row 0 to item 1.
                        cmbListInPartner.SelectedIndex = i + 1
                    End If
                Next
            End If
        End If
    End Sub
End Class
End Namespace
